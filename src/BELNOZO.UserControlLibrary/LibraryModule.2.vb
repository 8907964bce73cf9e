' Holds library-wide state shared between classes.
Option Explicit On
Option Strict On

Module LibraryModule
    ''' <summary>
    ''' Written only through BlackNewCustomerCommand.FullConnectionFactory.
    ''' </summary>
    Friend G_OKChartCF As KSI.DBConnection.DBConnectionFactory

End Module
