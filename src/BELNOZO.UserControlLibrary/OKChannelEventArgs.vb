' Carries the chosen customer key and name; handlers may set Cancel.
Imports System.ComponentModel

Public Class OKChannelEventArgs
    Inherits CancelEventArgs
    Public Property CustomerPK As Integer
    Public Property Name As String
End Class
