Imports System.Net
Imports MELNOLIA.OKCHART.HtmlUpdate

''' <summary>
''' Serves a fake update site from an HttpListener on a free loopback port and drives a Download
''' against it: first the version text, then a 300000-byte file, then a name the site answers with
''' 404. The background task handles three requests and then ends, one for each call the test makes.
''' The asserts check that the version comes back without its line break, that the file's bytes
''' match, that progress reached 100, that the missing file is not left on disk, and that the
''' completion events arrive as True then False.
''' </summary>
Public Class DownloadTests
    <Fact>
    Public Sub VersionTextAndFileComeFromTheUpdateSite()
        Dim port = FreePort()
        Dim listener As New HttpListener
        listener.Prefixes.Add(String.Format("http://127.0.0.1:{0}/okadminupdate/", port))
        listener.Start()
        ' Values run 0 to 250 and then restart, so byte 251 is 0 again; the period is not a power
        ' of two, so a chunk written at the wrong offset changes the file's content.
        Dim payload = Enumerable.Range(0, 300000).Select(Function(i) CByte(i Mod 251)).ToArray()
        Dim site = Threading.Tasks.Task.Run(
            Sub()
                For i = 1 To 3
                    ' Blocks until the next request arrives.
                    Dim context = listener.GetContext()
                    Dim body As Byte() = Nothing
                    Select Case context.Request.Url.AbsolutePath
                        Case "/okadminupdate/OKNetAdminVersion.txt" : body = Text.Encoding.UTF8.GetBytes("1.2.3" & vbCrLf)
                        Case "/okadminupdate/sugaFiles.zip" : body = payload
                        ' A 404 has no body: body stays Nothing, so nothing is written.
                        Case Else : context.Response.StatusCode = 404
                    End Select
                    If body IsNot Nothing Then
                        ' Gives the client a Content-Length header, which a progress percentage
                        ' can be computed from.
                        context.Response.ContentLength64 = body.Length
                        context.Response.OutputStream.Write(body, 0, body.Length)
                    End If
                    ' Ends every response, including the 404s.
                    context.Response.Close()
                Next
            End Sub)
        ' With no default proxy, WebRequest-based clients go straight to 127.0.0.1.
        WebRequest.DefaultWebProxy = Nothing

        Dim target = Path.Combine(TestRoot.NewFolder("update"), "20261215_SugaFiles.zip")
        ' Each NewFolder call makes its own folder, so this file and the target are not in the
        ' same folder.
        Dim missing = Path.Combine(TestRoot.NewFolder("update"), "OKNetAdminSetup.exe")
        Dim results As New List(Of Boolean)
        Dim lastPercent = 0
        Using dl As New Download(String.Format("http://127.0.0.1:{0}/okadminupdate/", port))
            AddHandler dl.OnCustomDownloadFileCompleted, Sub(s, completed) results.Add(completed)
            AddHandler dl.OnCustomDownloadFileProgressChanged, Sub(s, percent) lastPercent = percent

            Assert.Equal("1.2.3", dl.GetVersion("OKNetAdminVersion.txt"))
            dl.DownloadFile("sugaFiles.zip", target)
            dl.DownloadFile("OKNetAdminSetup.exe", missing)
        End Using
        ' Waits up to five seconds for the three requests to be served; the result of the wait is
        ' not checked.
        site.Wait(5000)
        listener.Stop()

        Assert.Equal(payload, IO.File.ReadAllBytes(target))
        Assert.Equal(100, lastPercent)
        Assert.False(IO.File.Exists(missing))
        Assert.Equal({True, False}, results.ToArray())
    End Sub

    Private Function FreePort() As Integer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        Return port
    End Function
End Class
