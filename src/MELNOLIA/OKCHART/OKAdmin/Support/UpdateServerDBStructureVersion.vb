' Carries a version string and a start and end PK, which default to Nothing and 0.
Namespace OKCHART.OKAdmin.Support
Public Class UpdateServerDBStructureVersion

    Public Property Version As String = Nothing
    Public Property StartPK As Integer = 0
    Public Property EndPK As Integer = 0


End Class
End Namespace
