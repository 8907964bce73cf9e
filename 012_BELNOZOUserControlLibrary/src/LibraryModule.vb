Public Module LibraryModule
    ''' <summary>
    ''' Shared by this library; DAO constructors read it, so set it first.
    ''' </summary>
    Public G_OKChartCF As OBROTRA.DBConnection.DBConnectionFactory


End Module
