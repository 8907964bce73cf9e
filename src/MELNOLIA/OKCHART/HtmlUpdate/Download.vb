Imports System.IO
Imports System.Net

Namespace OKCHART.HtmlUpdate
''' <summary>
''' Reads files from the update web site whose address the object is made with (e.g.
''' "http://updates.example/okadminupdate/"): the version texts and the update files.
''' </summary>
Public Class Download
    Implements IDisposable

    Public Event OnCustomDownloadFileProgressChanged(ByVal sender As Object, ByVal progressPercent As Integer)
    Public Event OnCustomDownloadFileCompleted(ByVal sender As Object, ByVal completed As Boolean)

    Private _updateUri As Uri
    Private _webClient As New WebClient

    Public Sub New(ByVal updateUri As String)
        _updateUri = New Uri(updateUri)
    End Sub

    ''' <summary>
    ''' Returns the text of remoteFileName (e.g. "0009.05.13"), trimmed, or Nothing when it cannot
    ''' be read.
    ''' </summary>
    Public Function GetVersion(ByVal remoteFileName As String) As String
        Try
            Return Text.Encoding.UTF8.GetString(_webClient.DownloadData(New Uri(_updateUri, remoteFileName))).TrimStart(ChrW(&HFEFF)).Trim()
        Catch ex As WebException
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Downloads remoteFileName to localFileName and returns when it is done, raising the progress
    ''' events on the way and the completed event at the end. A failed download leaves no file and
    ''' raises completed with False.
    ''' </summary>
    Public Sub DownloadFile(ByVal remoteFileName As String, ByVal localFileName As String)
        Try
            Using remote As Stream = _webClient.OpenRead(New Uri(_updateUri, remoteFileName)), local As FileStream = File.Create(localFileName)
                Dim length As Long = -1
                Long.TryParse(_webClient.ResponseHeaders(HttpResponseHeader.ContentLength), length)
                Dim buffer(81919) As Byte
                Dim read As Integer = remote.Read(buffer, 0, buffer.Length)
                While read > 0
                    local.Write(buffer, 0, read)
                    If length > 0 Then RaiseEvent OnCustomDownloadFileProgressChanged(Me, CInt(local.Length * 100 / length))
                    read = remote.Read(buffer, 0, buffer.Length)
                End While
            End Using
            RaiseEvent OnCustomDownloadFileCompleted(Me, True)
        Catch ex As Exception When TypeOf ex Is WebException OrElse TypeOf ex Is IOException
            If File.Exists(localFileName) Then File.Delete(localFileName)
            RaiseEvent OnCustomDownloadFileCompleted(Me, False)
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _webClient.Dispose()
    End Sub

End Class
End Namespace
