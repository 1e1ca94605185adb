<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDownloadAutoArchive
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.fromDate = New System.Windows.Forms.DateTimePicker
        Me.toDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtFolderPath = New System.Windows.Forms.TextBox
        Me.btnPickFolder = New System.Windows.Forms.Button
        Me.btnDownload = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.bgwDownload = New System.ComponentModel.BackgroundWorker
        Me.txtLog = New System.Windows.Forms.TextBox
        Me.btnOpenFolder = New System.Windows.Forms.Button
        Me.chkExtractArchive = New System.Windows.Forms.CheckBox
        Me.chkDeleteZipFile = New System.Windows.Forms.CheckBox
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(123, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "From *"
        '
        'fromDate
        '
        Me.fromDate.Location = New System.Drawing.Point(166, 21)
        Me.fromDate.Name = "fromDate"
        Me.fromDate.Size = New System.Drawing.Size(215, 20)
        Me.fromDate.TabIndex = 1
        '
        'toDate
        '
        Me.toDate.Location = New System.Drawing.Point(431, 21)
        Me.toDate.Name = "toDate"
        Me.toDate.ShowCheckBox = True
        Me.toDate.Size = New System.Drawing.Size(205, 20)
        Me.toDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(405, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(20, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "To"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(122, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Folder"
        '
        'txtFolderPath
        '
        Me.txtFolderPath.Location = New System.Drawing.Point(166, 49)
        Me.txtFolderPath.Name = "txtFolderPath"
        Me.txtFolderPath.Size = New System.Drawing.Size(308, 20)
        Me.txtFolderPath.TabIndex = 4
        '
        'btnPickFolder
        '
        Me.btnPickFolder.Location = New System.Drawing.Point(480, 47)
        Me.btnPickFolder.Name = "btnPickFolder"
        Me.btnPickFolder.Size = New System.Drawing.Size(78, 22)
        Me.btnPickFolder.TabIndex = 5
        Me.btnPickFolder.Text = "pick folder"
        Me.btnPickFolder.UseVisualStyleBackColor = True
        '
        'btnDownload
        '
        Me.btnDownload.Location = New System.Drawing.Point(269, 122)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(75, 23)
        Me.btnDownload.TabIndex = 6
        Me.btnDownload.Text = "Download"
        Me.btnDownload.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(350, 122)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Visible = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripProgressBar1, Me.ToolStripStatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 522)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(736, 22)
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'bgwDownload
        '
        Me.bgwDownload.WorkerReportsProgress = True
        Me.bgwDownload.WorkerSupportsCancellation = True
        '
        'txtLog
        '
        Me.txtLog.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtLog.Location = New System.Drawing.Point(0, 151)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ReadOnly = True
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLog.Size = New System.Drawing.Size(736, 371)
        Me.txtLog.TabIndex = 8
        '
        'btnOpenFolder
        '
        Me.btnOpenFolder.Location = New System.Drawing.Point(564, 47)
        Me.btnOpenFolder.Name = "btnOpenFolder"
        Me.btnOpenFolder.Size = New System.Drawing.Size(72, 22)
        Me.btnOpenFolder.TabIndex = 9
        Me.btnOpenFolder.Text = "open folder"
        Me.btnOpenFolder.UseVisualStyleBackColor = True
        '
        'chkExtractArchive
        '
        Me.chkExtractArchive.AutoSize = True
        Me.chkExtractArchive.Checked = True
        Me.chkExtractArchive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExtractArchive.Location = New System.Drawing.Point(262, 76)
        Me.chkExtractArchive.Name = "chkExtractArchive"
        Me.chkExtractArchive.Size = New System.Drawing.Size(184, 17)
        Me.chkExtractArchive.TabIndex = 10
        Me.chkExtractArchive.Text = "Extract archive after downloading"
        Me.chkExtractArchive.UseVisualStyleBackColor = True
        '
        'chkDeleteZipFile
        '
        Me.chkDeleteZipFile.AutoSize = True
        Me.chkDeleteZipFile.Checked = True
        Me.chkDeleteZipFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDeleteZipFile.Location = New System.Drawing.Point(262, 99)
        Me.chkDeleteZipFile.Name = "chkDeleteZipFile"
        Me.chkDeleteZipFile.Size = New System.Drawing.Size(172, 17)
        Me.chkDeleteZipFile.TabIndex = 11
        Me.chkDeleteZipFile.Text = "Delete zip files after completion"
        Me.chkDeleteZipFile.UseVisualStyleBackColor = True
        '
        'FrmDownloadAutoArchive
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(736, 544)
        Me.Controls.Add(Me.chkDeleteZipFile)
        Me.Controls.Add(Me.chkExtractArchive)
        Me.Controls.Add(Me.btnOpenFolder)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.btnPickFolder)
        Me.Controls.Add(Me.txtFolderPath)
        Me.Controls.Add(Me.toDate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.fromDate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "FrmDownloadAutoArchive"
        Me.Text = "Download Call Record Auto Archive Files"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents fromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents toDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFolderPath As System.Windows.Forms.TextBox
    Friend WithEvents btnPickFolder As System.Windows.Forms.Button
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents bgwDownload As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents btnOpenFolder As System.Windows.Forms.Button
    Friend WithEvents chkExtractArchive As System.Windows.Forms.CheckBox
    Friend WithEvents chkDeleteZipFile As System.Windows.Forms.CheckBox
End Class
