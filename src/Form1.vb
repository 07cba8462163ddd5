Imports System.ComponentModel
Imports System.Net
Imports System.IO

Partial Public Class Form1
    Dim WithEvents _WebClient As WebClient
    Dim _Stopwatch As New Stopwatch
    Dim _runSetup As Boolean = False
    Dim _completeFileName As String
    Dim _oneTimeComputationDone As Boolean = False
    Dim _fileSize As String
    Dim _bytesReceived As String
    Dim _bytesReceivedPreviously As Integer = 0
    Dim _totalBytesReceived As Integer = 0
    Dim _totalBytesToReceive As Long = 0
    Const PercentageCompleted As String = "{0}% completed"
    Const ByteTransferred As String = "{0} of {1} copied"
    Dim _link As String = "http://downloads.example/download/amc/amc.exe"
    Dim _pnlBottomBrush As System.Drawing.Drawing2D.LinearGradientBrush
    Dim _pnlBottomRect As Rectangle
    Dim _pnlHeaderBrush As System.Drawing.Drawing2D.LinearGradientBrush
    Dim _pnlHeaderRect As Rectangle

    Public Sub New()
        InitializeComponent()
        AddHandler pnlHeader.Paint, AddressOf pnlHeader_Paint
        AddHandler pnlBottom.Paint, AddressOf pnlBottom_Paint
    End Sub

#Region "Form Events"

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim tCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        StopDownload()
        Cursor.Current = tCursor
        tCursor.Dispose()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If System.Environment.GetCommandLineArgs.Length() > 1 Then
            Me.Close()
            Exit Sub
        End If

        Me.pnlConnectionError.Enabled = False
        pnlConnectionError.SendToBack()
        Me.pnlDownloadProgress.Enabled = True
        pnlDownloadProgress.BringToFront()
        pnlDownloadProgress.BackColor = Color.Snow
        pnlConnectionError.BackColor = Color.Snow

        StartDownload("", True)

    End Sub


#End Region

#Region "Methods and Implementations"
    Private Sub StartDownload(ByVal pCompleteFileName As String, Optional ByVal pRunOnDownloadComplete As Boolean = False)
        Me.pnlDownloadProgress.Enabled = True
        Me.pnlDownloadProgress.BringToFront()
        Refresh()

        'Change the cursor to WaitCursor: this process may take a while to execute
        Dim tCursor As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        If pRunOnDownloadComplete Then
            _completeFileName = Environment.GetEnvironmentVariable("temp") & "\" & _link.Substring(_link.LastIndexOf("/") + 1)
        Else
            _completeFileName = pCompleteFileName
        End If

        _runSetup = pRunOnDownloadComplete

        _WebClient = New WebClient
        _WebClient.DownloadFileAsync(New Uri(_link), _completeFileName)
        _Stopwatch.Start()

        'Re-instate the previous Cursor
        Cursor.Current = tCursor
        tCursor.Dispose()
    End Sub

    Private Sub _WebClient_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles _WebClient.DownloadFileCompleted
        Try
            If Not e.Cancelled Then
                Dim t_FileInfo As New FileInfo(_completeFileName)

                If e.Error IsNot Nothing OrElse (_totalBytesToReceive > 0 AndAlso Not t_FileInfo.Length = _totalBytesToReceive) OrElse t_FileInfo.Length = 0 Then
                    Me.pnlDownloadProgress.Enabled = False
                    Me.pnlDownloadProgress.SendToBack()
                    Me.pnlConnectionError.Enabled = True
                    Me.pnlConnectionError.BringToFront()
                    btnClose.BringToFront()
                    btnClose.Visible = True
                    Exit Sub
                End If

                If _runSetup Then
                    System.Diagnostics.Process.Start(_completeFileName)
                    Me.Close()
                Else
                    If Me.cbxCloseDialogBox.Checked Then
                        Me.Close()
                    Else
                        lblDownloading.Text = ""
                    End If
                End If

            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub _WebClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles _WebClient.DownloadProgressChanged
        Try
            lblTransferRateValue.Text = Math.Round(e.BytesReceived / 1024 / _Stopwatch.Elapsed.TotalSeconds, 0) & " KB/sec"

            pbarDownloadStatus.Value = e.ProgressPercentage

            lblPercentComplete.Text = String.Format(PercentageCompleted, e.ProgressPercentage)

            If Not _oneTimeComputationDone Then
                _totalBytesToReceive = e.TotalBytesToReceive

                If (e.TotalBytesToReceive) >= (1024 * 1024) Then
                    _fileSize = CStr(Math.Round(e.TotalBytesToReceive / (1024 * 1024), 2))
                    _fileSize = _fileSize & " MB"
                ElseIf e.TotalBytesToReceive >= 1024 Then
                    _fileSize = CStr(Math.Round(e.TotalBytesToReceive / 1024, 2))
                    _fileSize = _fileSize & " KB"
                Else
                    _fileSize = CStr(e.TotalBytesToReceive)
                End If

                _oneTimeComputationDone = True
            End If

            If e.BytesReceived > (1024 * 1024) Then
                _bytesReceived = Format((Math.Round(e.BytesReceived / (1024 * 1024), 2)), "0.00")
                _bytesReceived = _bytesReceived & " MB"
            ElseIf e.BytesReceived > 1024 Then
                _bytesReceived = Format(Math.Round(e.BytesReceived / 1024, 0), "")
                _bytesReceived = _bytesReceived & " KB"
            Else
                _bytesReceived = e.BytesReceived & " Bytes"
            End If

            Me.lblBytesCopied.Text = String.Format(ByteTransferred, _bytesReceived, _fileSize)

        Catch ex As Exception

        End Try
    End Sub

    Private Function StopDownload() As Boolean
        Try
            If IsNothing(_WebClient) Then
                Return False
            End If

            _WebClient.CancelAsync()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Event Handlers"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub pnlHeader_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        _pnlHeaderRect = pnlHeader.ClientRectangle
        _pnlHeaderBrush = New System.Drawing.Drawing2D.LinearGradientBrush(_pnlHeaderRect, Color.White, Color.LightSteelBlue, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(_pnlHeaderBrush, _pnlHeaderRect)
    End Sub

    Private Sub pnlBottom_Paint(ByVal sender As Object, ByVal e As PaintEventArgs)
        _pnlBottomRect = pnlBottom.ClientRectangle
        _pnlBottomBrush = New System.Drawing.Drawing2D.LinearGradientBrush(_pnlBottomRect, Color.LightSteelBlue, Color.White, System.Drawing.Drawing2D.LinearGradientMode.Vertical)
        e.Graphics.FillRectangle(_pnlBottomBrush, _pnlBottomRect)
    End Sub
#End Region

End Class
