''' <summary>
''' Carries the chosen address (postal code, road-name address, lot-number address) to event handlers.
''' </summary>
Public Class ZipCodeEventArgs
    Inherits System.EventArgs

    Public Property ZipCode As String
    Public Property RoadNameAddress As String
    Public Property Address As String
End Class
