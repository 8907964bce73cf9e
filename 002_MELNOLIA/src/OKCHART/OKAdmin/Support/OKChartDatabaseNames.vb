Namespace OKCHART.OKAdmin.Support

''' <summary>
''' The OK chart databases. Each member name is a database name and the base name of its .mdf, .ldf
''' and .bak files; the same 13 names as ElnoRenDatabaseNames.
''' </summary>
Public Enum OKChartDatabaseNames
    BasicPx = 0
    BundlePx = 1
    DBLogs = 2
    EDIHistory = 3
    Holiday = 4
    InsuPx = 5
    Insurance = 6
    InsuUsPx = 7
    MastAdd = 8
    MasterDB = 9
    RecData = 10
    TreatCurrent = 11
    UserInfo = 12
End Enum
End Namespace
