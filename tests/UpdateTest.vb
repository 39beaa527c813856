Imports System.Net

<Collection("program")>
Public Class UpdateTest
    ''' <summary>Serves the given version text at the default configuration's UpdateURL on this machine, for one request.</summary>
    Private Shared Function serve(ByVal version As String) As HttpListener
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:8000/jtalk/")
        listener.Start()
        ' The callback handles only the first request, because BeginGetContext is called once, so
        ' each listener serves one check.
        listener.BeginGetContext(Sub(ar)
                                     Dim context As HttpListenerContext = listener.EndGetContext(ar)
                                     ' The version goes out as ASCII plus a line feed, so serving
                                     ' "9.99" sends five bytes.
                                     Dim body As Byte() = Text.Encoding.ASCII.GetBytes(version & vbLf)
                                     context.Response.OutputStream.Write(body, 0, body.Length)
                                     context.Response.Close()
                                 End Sub, Nothing)
        Return listener
    End Function

    <Fact>
    Public Sub CheckForUpdatesComparesTheServedVersionWithThisOne()
        freshStart()
        ' A plain TCP listener on the same port accepts the check's connection but never replies,
        ' which holds the request open.
        Dim slow As New Sockets.TcpListener(IPAddress.Loopback, 8000)
        slow.Start()
        begin(Sub() menu(master(), "Check for &Updates").PerformClick())
        Using request As Sockets.TcpClient = slow.AcceptTcpClient()
            ' The site has not answered, and the window still does its work.
            Assert.True(begin(Sub() Return).AsyncWaitHandle.WaitOne(5000))
        End Using
        ' Closing the accepted connection and stopping the listener end that request, and the
        ' check reports it as a network error.
        slow.Stop()
        Assert.Equal("Network Error", answer(DialogResult.OK))
        ' Serving this program's own version must yield the up-to-date message.
        Using listener As HttpListener = serve(controller.version)
            begin(Sub() menu(master(), "Check for &Updates").PerformClick())
            Assert.Equal("JTalk up to date!", answer(DialogResult.OK))
        End Using
        ' Another served version opens frmUpdatesExist modally instead, and cancelling closes it
        ' before the listener is disposed.
        Using listener As HttpListener = serve("9.99")
            begin(Sub() menu(master(), "Check for &Updates").PerformClick())
            Assert.Equal("frmUpdatesExist", modal().Name)
            answer(DialogResult.Cancel)
        End Using
    End Sub
End Class
