Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

'Shows the real Form1 as the program does, downloading through the proxy from the stub server in this process.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' The same fixed port is used by every test's server, so each server must be stopped before
    ''' another starts on it; Dispose and the Stop calls inside the loops do this.
    ''' </summary>
    Const Port As Integer = 18765
    Dim _server As DownloadServer.DownloadServer
    ''' <summary>
    ''' A fresh GUID gives each test instance its own folder, so files saved by one test never land
    ''' in another's folder.
    ''' </summary>
    Dim _temp As String = Path.Combine(Path.GetTempPath(), "amc-tests-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' This is where the complete-download test looks for the saved setup: amc.exe directly inside
    ''' the folder that the temp variable points at.
    ''' </summary>
    Dim _downloaded As String = Path.Combine(_temp, "amc.exe")

    Private Sub StartServer(ByVal pServedFolder As String)
        Directory.CreateDirectory(_temp)
        ' Programs started from this process inherit this temp value. That is why the
        ' complete-download test can expect the setup's printed path to begin with this folder.
        Environment.SetEnvironmentVariable("temp", _temp)
        _server = New DownloadServer.DownloadServer(Port, pServedFolder)
        _server.Start()
    End Sub

    Private Function ShowForm1(ByVal pServedFolder As String) As AMCDownloader.Form1
        StartServer(pServedFolder)
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & Port)
        Dim tForm As New AMCDownloader.Form1
        tForm.Show()
        Return tForm
    End Function

    'Runs the built program as a user does; returns what it and the setup it starts print,
    'or Nothing when it does not end by itself.
    Private Function RunProgram(ByVal pArguments As String) As String
        ' The added quotes keep a path with spaces as one argument. pArguments follows the closing
        ' quote directly, so callers pass a leading space, as " x" does.
        Dim tStart As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AMCDownloader.exe") & """" & pArguments)
        tStart.UseShellExecute = False
        tStart.RedirectStandardOutput = True
        ' The started program does not see this process's DefaultWebProxy, so the proxy is handed
        ' to it through the environment instead.
        tStart.EnvironmentVariables("http_proxy") = "http://127.0.0.1:" & Port
        Using tProcess As Process = Process.Start(tStart)
            ' The 20-second limit bounds a run that hangs. Returning Nothing then tells callers
            ' that the program had to be killed.
            If Not tProcess.WaitForExit(20000) Then
                tProcess.Kill()
                Return Nothing
            End If
            Return tProcess.StandardOutput.ReadToEnd()
        End Using
    End Function

    Private Shared Sub PumpUntil(ByVal pDone As Func(Of Boolean))
        Dim tWatch As Stopwatch = Stopwatch.StartNew()
        ' Pumping messages lets the form's events and download callbacks run on this thread. The
        ' 20-second cap turns a hang into a failed assert below instead of a stuck test.
        While Not pDone() AndAlso tWatch.Elapsed.TotalSeconds < 20
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    'A folder holding only amc.exe with the given bytes, or no file when pBytes is Nothing.
    Private Function ServedFolder(ByVal pBytes As Byte()) As String
        ' Each call gets its own GUID subfolder, so every loop iteration serves its own file.
        Dim tFolder As String = Path.Combine(_temp, Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(tFolder)
        If pBytes IsNot Nothing Then File.WriteAllBytes(Path.Combine(tFolder, "amc.exe"), pBytes)
        Return tFolder
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If _server IsNot Nothing Then _server.Stop()
    End Sub

    <Fact>
    Public Sub StartShowsTheProgressPanelAndTheGradients()
        Dim tForm As AMCDownloader.Form1 = ShowForm1(ServedFolder(Nothing))

        ' Child index 0 is the front of the z-order, so this checks that the progress panel is the
        ' one on top.
        Assert.Equal(0, tForm.Controls.GetChildIndex(tForm.Controls("pnlDownloadProgress")))
        For Each tName As String In {"pnlHeader", "pnlBottom"}
            Dim tPanel As Control = tForm.Controls(tName)
            Using tBitmap As New Bitmap(tPanel.Width, tPanel.Height)
                tPanel.DrawToBitmap(tBitmap, tPanel.ClientRectangle)
                ' Differing top and bottom pixels in the left column show that the panel is
                ' painted as a vertical gradient rather than a single colour.
                Assert.NotEqual(tBitmap.GetPixel(0, 0), tBitmap.GetPixel(0, tPanel.Height - 1))
            End Using
        Next
        tForm.Close()
    End Sub

    <Fact>
    Public Sub CompleteDownloadStartsTheSetupAndCloses()
        'The build copies the setup stand-in amc.exe beside the tests
        StartServer(AppDomain.CurrentDomain.BaseDirectory)

        ' The setup prints its own location, so this shows that it was run from the downloaded
        ' copy in the temp folder.
        Assert.Contains("Setup started: " & _temp, RunProgram(""))
        Assert.Equal(File.ReadAllBytes(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "amc.exe")), File.ReadAllBytes(_downloaded))
    End Sub

    <Fact>
    Public Sub EmptyOrMissingFileShowsDownloadFailed()
        ' Both an empty file and a 404 for a missing file must bring the connection-error panel to
        ' the front.
        For Each tBytes As Byte() In {New Byte() {}, Nothing}
            Dim tForm As AMCDownloader.Form1 = ShowForm1(ServedFolder(tBytes))
            Dim tError As Control = tForm.Controls("pnlConnectionError")
            PumpUntil(Function() tForm.Controls.GetChildIndex(tError) = 0)

            Assert.False(tForm.IsDisposed)
            Assert.Equal(0, tForm.Controls.GetChildIndex(tError))
            Assert.True(tError.Enabled)
            Assert.False(tForm.Controls("pnlDownloadProgress").Enabled)
            tForm.Close()
            ' Frees the fixed port for the next iteration's server.
            _server.Stop()
        Next
    End Sub

    <Fact>
    Public Sub CancelClosesTheDialogAndStopsTheDownload()
        ' 64 MB is large enough that the download cannot have finished before the click.
        Dim tBytes(64 * 1024 * 1024 - 1) As Byte
        Dim tForm As AMCDownloader.Form1 = ShowForm1(ServedFolder(tBytes))
        tForm.btnClose.PerformClick()
        'Pump on as a running dialog would, long enough for the whole file to arrive were it not cancelled
        Dim tWatch As Stopwatch = Stopwatch.StartNew()
        PumpUntil(Function() tWatch.Elapsed.TotalSeconds > 3)

        Assert.True(tForm.IsDisposed)
        ' Passes when no file exists or when only part of it was saved; fails only when the whole
        ' file arrived.
        Assert.False(File.Exists(_downloaded) AndAlso New FileInfo(_downloaded).Length = tBytes.Length)
    End Sub

    <Fact>
    Public Sub AnyArgumentClosesTheDialogAtOnce()
        ' RunProgram returns Nothing only after killing a program that did not exit within 20
        ' seconds.
        Assert.NotNull(RunProgram(" x"))
    End Sub

    <Fact>
    Public Sub ProgressShowsPercentRateAndBytesCopied()
        ' Each case pairs a size with the expected start of the text. 500 stays in bytes, 3 * 1024
        ' = 3072 reads 3 KB, and 3 * 1024 * 1024 = 3145728 reads 3.00 MB.
        For Each tCase As KeyValuePair(Of Integer, String) In {New KeyValuePair(Of Integer, String)(500, "500 Bytes of "),
                                                              New KeyValuePair(Of Integer, String)(3 * 1024, "3 KB of 3 KB copied"),
                                                              New KeyValuePair(Of Integer, String)(3 * 1024 * 1024, "3.00 MB of 3 MB copied")}
            ' VB array bounds are upper indexes, so Key - 1 gives exactly Key bytes.
            Dim tBytes(tCase.Key - 1) As Byte
            Dim tForm As AMCDownloader.Form1 = ShowForm1(ServedFolder(tBytes))
            PumpUntil(Function() tForm.lblPercentComplete.Text = "100% completed")

            Assert.Equal("100% completed", tForm.lblPercentComplete.Text)
            Assert.Equal(100, tForm.pbarDownloadStatus.Value)
            Assert.EndsWith(" KB/sec", tForm.lblTransferRateValue.Text)
            Assert.StartsWith(tCase.Value, tForm.lblBytesCopied.Text)
            tForm.Close()
            _server.Stop()
        Next
    End Sub
End Class
