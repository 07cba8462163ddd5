<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.pbxAppIcon = New System.Windows.Forms.PictureBox()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.pnlDownloadProgress = New System.Windows.Forms.Panel()
        Me.cbxCloseDialogBox = New System.Windows.Forms.CheckBox()
        Me.pbarDownloadStatus = New System.Windows.Forms.ProgressBar()
        Me.lblTransferRateValue = New System.Windows.Forms.Label()
        Me.lblTransferRate = New System.Windows.Forms.Label()
        Me.lblBytesCopied = New System.Windows.Forms.Label()
        Me.lblPercentComplete = New System.Windows.Forms.Label()
        Me.lblDownloading = New System.Windows.Forms.Label()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pnlConnectionError = New System.Windows.Forms.Panel()
        Me.lblUpdateFailedMsg = New System.Windows.Forms.Label()
        Me.pnlHeader.SuspendLayout()
        CType(Me.pbxAppIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDownloadProgress.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlConnectionError.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.pbxAppIcon)
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(466, 63)
        Me.pnlHeader.TabIndex = 17
        '
        'pbxAppIcon
        '
        Me.pbxAppIcon.BackColor = System.Drawing.Color.Transparent
        Me.pbxAppIcon.Image = CType(resources.GetObject("pbxAppIcon.Image"), System.Drawing.Image)
        Me.pbxAppIcon.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbxAppIcon.Location = New System.Drawing.Point(11, 11)
        Me.pbxAppIcon.Name = "pbxAppIcon"
        Me.pbxAppIcon.Size = New System.Drawing.Size(35, 35)
        Me.pbxAppIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxAppIcon.TabIndex = 14
        Me.pbxAppIcon.TabStop = False
        '
        'lblHeader
        '
        Me.lblHeader.AutoEllipsis = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblHeader.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblHeader.Location = New System.Drawing.Point(54, 11)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(400, 44)
        Me.lblHeader.TabIndex = 13
        Me.lblHeader.Text = "Auto Movie Creator will run on Windows 7. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Downloading Auto Movie Creator."
        '
        'pnlDownloadProgress
        '
        Me.pnlDownloadProgress.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDownloadProgress.Controls.Add(Me.cbxCloseDialogBox)
        Me.pnlDownloadProgress.Controls.Add(Me.pbarDownloadStatus)
        Me.pnlDownloadProgress.Controls.Add(Me.lblTransferRateValue)
        Me.pnlDownloadProgress.Controls.Add(Me.lblTransferRate)
        Me.pnlDownloadProgress.Controls.Add(Me.lblBytesCopied)
        Me.pnlDownloadProgress.Controls.Add(Me.lblPercentComplete)
        Me.pnlDownloadProgress.Controls.Add(Me.lblDownloading)
        Me.pnlDownloadProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDownloadProgress.Location = New System.Drawing.Point(0, 63)
        Me.pnlDownloadProgress.Name = "pnlDownloadProgress"
        Me.pnlDownloadProgress.Size = New System.Drawing.Size(466, 187)
        Me.pnlDownloadProgress.TabIndex = 19
        '
        'cbxCloseDialogBox
        '
        Me.cbxCloseDialogBox.AutoSize = True
        Me.cbxCloseDialogBox.Checked = True
        Me.cbxCloseDialogBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbxCloseDialogBox.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cbxCloseDialogBox.Location = New System.Drawing.Point(69, 155)
        Me.cbxCloseDialogBox.Name = "cbxCloseDialogBox"
        Me.cbxCloseDialogBox.Size = New System.Drawing.Size(251, 17)
        Me.cbxCloseDialogBox.TabIndex = 16
        Me.cbxCloseDialogBox.Text = "&Close this dialog box when download completes"
        Me.cbxCloseDialogBox.UseVisualStyleBackColor = True
        Me.cbxCloseDialogBox.Visible = False
        '
        'pbarDownloadStatus
        '
        Me.pbarDownloadStatus.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.pbarDownloadStatus.Location = New System.Drawing.Point(69, 49)
        Me.pbarDownloadStatus.Name = "pbarDownloadStatus"
        Me.pbarDownloadStatus.Size = New System.Drawing.Size(330, 14)
        Me.pbarDownloadStatus.TabIndex = 15
        '
        'lblTransferRateValue
        '
        Me.lblTransferRateValue.AutoSize = True
        Me.lblTransferRateValue.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTransferRateValue.Location = New System.Drawing.Point(145, 118)
        Me.lblTransferRateValue.Name = "lblTransferRateValue"
        Me.lblTransferRateValue.Size = New System.Drawing.Size(0, 13)
        Me.lblTransferRateValue.TabIndex = 14
        '
        'lblTransferRate
        '
        Me.lblTransferRate.AutoSize = True
        Me.lblTransferRate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTransferRate.Location = New System.Drawing.Point(66, 118)
        Me.lblTransferRate.Name = "lblTransferRate"
        Me.lblTransferRate.Size = New System.Drawing.Size(75, 13)
        Me.lblTransferRate.TabIndex = 13
        Me.lblTransferRate.Text = "Transfer Rate:"
        '
        'lblBytesCopied
        '
        Me.lblBytesCopied.AutoSize = True
        Me.lblBytesCopied.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBytesCopied.Location = New System.Drawing.Point(66, 96)
        Me.lblBytesCopied.Name = "lblBytesCopied"
        Me.lblBytesCopied.Size = New System.Drawing.Size(0, 13)
        Me.lblBytesCopied.TabIndex = 12
        '
        'lblPercentComplete
        '
        Me.lblPercentComplete.AutoSize = True
        Me.lblPercentComplete.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblPercentComplete.Location = New System.Drawing.Point(327, 77)
        Me.lblPercentComplete.Name = "lblPercentComplete"
        Me.lblPercentComplete.Size = New System.Drawing.Size(71, 13)
        Me.lblPercentComplete.TabIndex = 11
        Me.lblPercentComplete.Text = "0 % Complete"
        '
        'lblDownloading
        '
        Me.lblDownloading.AutoSize = True
        Me.lblDownloading.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblDownloading.Location = New System.Drawing.Point(66, 33)
        Me.lblDownloading.Name = "lblDownloading"
        Me.lblDownloading.Size = New System.Drawing.Size(78, 13)
        Me.lblDownloading.TabIndex = 10
        Me.lblDownloading.Text = "Downloading..."
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnClose)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 250)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(466, 41)
        Me.pnlBottom.TabIndex = 20
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(370, 9)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 23)
        Me.btnClose.TabIndex = 23
        Me.btnClose.Text = "Cancel"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlConnectionError
        '
        Me.pnlConnectionError.BackColor = System.Drawing.SystemColors.Control
        Me.pnlConnectionError.Controls.Add(Me.lblUpdateFailedMsg)
        Me.pnlConnectionError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlConnectionError.Location = New System.Drawing.Point(0, 0)
        Me.pnlConnectionError.Name = "pnlConnectionError"
        Me.pnlConnectionError.Size = New System.Drawing.Size(466, 291)
        Me.pnlConnectionError.TabIndex = 19
        '
        'lblUpdateFailedMsg
        '
        Me.lblUpdateFailedMsg.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!)
        Me.lblUpdateFailedMsg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblUpdateFailedMsg.Location = New System.Drawing.Point(66, 53)
        Me.lblUpdateFailedMsg.Name = "lblUpdateFailedMsg"
        Me.lblUpdateFailedMsg.Size = New System.Drawing.Size(386, 128)
        Me.lblUpdateFailedMsg.TabIndex = 0
        Me.lblUpdateFailedMsg.Text = "Download failed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please check your internet connection and try a" & _
            "gain."
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(466, 291)
        Me.Controls.Add(Me.pnlDownloadProgress)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlConnectionError)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Downloading - Auto Movie Creator"
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.pbxAppIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDownloadProgress.ResumeLayout(False)
        Me.pnlDownloadProgress.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlConnectionError.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents pbxAppIcon As System.Windows.Forms.PictureBox
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Private WithEvents pnlDownloadProgress As System.Windows.Forms.Panel
    Friend WithEvents cbxCloseDialogBox As System.Windows.Forms.CheckBox
    Friend WithEvents pbarDownloadStatus As System.Windows.Forms.ProgressBar
    Friend WithEvents lblTransferRateValue As System.Windows.Forms.Label
    Friend WithEvents lblTransferRate As System.Windows.Forms.Label
    Friend WithEvents lblBytesCopied As System.Windows.Forms.Label
    Friend WithEvents lblPercentComplete As System.Windows.Forms.Label
    Friend WithEvents lblDownloading As System.Windows.Forms.Label
    Private WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Private WithEvents pnlConnectionError As System.Windows.Forms.Panel
    Friend WithEvents lblUpdateFailedMsg As System.Windows.Forms.Label

End Class
