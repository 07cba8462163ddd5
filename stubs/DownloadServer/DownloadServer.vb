' Stand-in for the download server the dialog fetches the setup program from.
' It serves the files of one folder over HTTP: the last segment of the requested path
' names the file; it answers with the file's bytes and length, or 404 when there is none.
' The prefix http://*:PORT/ takes requests that arrive through a proxy, with the full URL.
Imports System.IO
Imports System.Net
Imports System.Threading

Public Class DownloadServer
    Dim _listener As New HttpListener
    Dim _folder As String

    Public Sub New(ByVal pPort As Integer, ByVal pFolder As String)
        _folder = pFolder
        _listener.Prefixes.Add("http://*:" & pPort & "/")
    End Sub

    Public Sub Start()
        _listener.Start()
        _listener.BeginGetContext(AddressOf Answer, Nothing)
    End Sub

    Public Sub [Stop]()
        _listener.Close()
    End Sub

    Private Sub Answer(ByVal pResult As IAsyncResult)
        Dim tContext As HttpListenerContext
        Try
            tContext = _listener.EndGetContext(pResult)
            _listener.BeginGetContext(AddressOf Answer, Nothing)
        Catch ex As Exception
            'The listener was stopped
            Return
        End Try

        Dim tFile As String = Path.Combine(_folder, Path.GetFileName(tContext.Request.Url.AbsolutePath))
        If File.Exists(tFile) Then
            Dim tBytes As Byte() = File.ReadAllBytes(tFile)
            tContext.Response.ContentLength64 = tBytes.Length
            tContext.Response.OutputStream.Write(tBytes, 0, tBytes.Length)
        Else
            tContext.Response.StatusCode = 404
        End If
        tContext.Response.Close()
    End Sub

    'Arguments: the port and the folder to serve. Runs until the process is stopped.
    Public Shared Sub Main(ByVal args As String())
        Dim tServer As New DownloadServer(CInt(args(0)), args(1))
        tServer.Start()
        Console.WriteLine("Serving " & args(1) & " on port " & args(0))
        Thread.Sleep(Timeout.Infinite)
    End Sub
End Class
