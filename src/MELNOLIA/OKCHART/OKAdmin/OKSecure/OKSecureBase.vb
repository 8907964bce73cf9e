Namespace OKCHART.OKAdmin.OKSecure
''' <summary>
''' SQL Server login pairs (login, password). The product's own values are not part of this build:
''' these are the placeholders that the servers' login lists are set up with.
''' </summary>
Public Class OKSecureBase

    ''' <summary>
    ''' DB-structure update server login.
    ''' </summary>
    Public ReadOnly Property L1 As String = "<update-db-user>"
    Public ReadOnly Property L1_ As String = "<update-db-password>"

    ''' <summary>
    ''' sa login, used when UseSaLoginXML is set.
    ''' </summary>
    Public ReadOnly Property L2 As String = "sa"
    Public ReadOnly Property L2_ As String = "<sa-password>"

    ''' <summary>
    ''' OK chart login; also the login name that the connected-computer list looks for.
    ''' </summary>
    Public ReadOnly Property L3 As String = "<okchart-db-user>"
    Public ReadOnly Property L3_ As String = "<okchart-db-password>"

End Class
End Namespace
