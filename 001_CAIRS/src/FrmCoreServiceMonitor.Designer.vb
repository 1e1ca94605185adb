<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCoreServiceMonitor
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCoreServiceMonitor))
        Me.grpProgress = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblAdditionalInformation = New Infragistics.Win.Misc.UltraLabel()
        Me.lblInfo = New Infragistics.Win.Misc.UltraLabel()
        Me.lblRecord = New Infragistics.Win.Misc.UltraLabel()
        Me.progBar = New System.Windows.Forms.ProgressBar()
        Me.btnCancelOrViewError = New Infragistics.Win.Misc.UltraButton()
        Me.lblProgressDetails = New Infragistics.Win.Misc.UltraLabel()
        Me.lblCurrentProcess = New Infragistics.Win.Misc.UltraLabel()
        Me.loadIndicator = New Unique.CAIRS.UI.RotatingCircle()
        CType(Me.grpProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpProgress
        '
        Me.grpProgress.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.ButtonFace
        Me.grpProgress.Controls.Add(Me.lblAdditionalInformation)
        Me.grpProgress.Controls.Add(Me.lblInfo)
        Me.grpProgress.Controls.Add(Me.lblRecord)
        Me.grpProgress.Controls.Add(Me.progBar)
        Me.grpProgress.Controls.Add(Me.btnCancelOrViewError)
        Me.grpProgress.Controls.Add(Me.lblProgressDetails)
        Me.grpProgress.Controls.Add(Me.lblCurrentProcess)
        Me.grpProgress.Controls.Add(Me.loadIndicator)
        Me.grpProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpProgress.Location = New System.Drawing.Point(0, 0)
        Me.grpProgress.Name = "grpProgress"
        Me.grpProgress.Size = New System.Drawing.Size(521, 162)
        Me.grpProgress.TabIndex = 1
        Me.grpProgress.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.XPCommandBar
        '
        'lblAdditionalInformation
        '
        Me.lblAdditionalInformation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Me.lblAdditionalInformation.Appearance = Appearance1
        Me.lblAdditionalInformation.Location = New System.Drawing.Point(12, 75)
        Me.lblAdditionalInformation.Name = "lblAdditionalInformation"
        Me.lblAdditionalInformation.Size = New System.Drawing.Size(504, 41)
        Me.lblAdditionalInformation.TabIndex = 7
        Me.lblAdditionalInformation.Text = "Additional Information:"
        '
        'lblInfo
        '
        Me.lblInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Appearance = Appearance2
        Me.lblInfo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(12, 122)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(386, 32)
        Me.lblInfo.TabIndex = 6
        Me.lblInfo.Text = "This process is running remotely and will continue to run even if you close cairs" & _
    ".net"
        '
        'lblRecord
        '
        Me.lblRecord.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance3.BackColor = System.Drawing.Color.Transparent
        Me.lblRecord.Appearance = Appearance3
        Me.lblRecord.Location = New System.Drawing.Point(67, 52)
        Me.lblRecord.Name = "lblRecord"
        Me.lblRecord.Size = New System.Drawing.Size(449, 17)
        Me.lblRecord.TabIndex = 5
        Me.lblRecord.Text = "Processing Record . . ."
        '
        'progBar
        '
        Me.progBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.progBar.Location = New System.Drawing.Point(2, 155)
        Me.progBar.Name = "progBar"
        Me.progBar.Size = New System.Drawing.Size(517, 5)
        Me.progBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.progBar.TabIndex = 1
        '
        'btnCancelOrViewError
        '
        Me.btnCancelOrViewError.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancelOrViewError.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btnCancelOrViewError.Location = New System.Drawing.Point(404, 126)
        Me.btnCancelOrViewError.Name = "btnCancelOrViewError"
        Me.btnCancelOrViewError.Size = New System.Drawing.Size(112, 28)
        Me.btnCancelOrViewError.TabIndex = 4
        Me.btnCancelOrViewError.Text = "&Stop Monitoring"
        '
        'lblProgressDetails
        '
        Me.lblProgressDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance4.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressDetails.Appearance = Appearance4
        Me.lblProgressDetails.Location = New System.Drawing.Point(67, 29)
        Me.lblProgressDetails.Name = "lblProgressDetails"
        Me.lblProgressDetails.Size = New System.Drawing.Size(449, 20)
        Me.lblProgressDetails.TabIndex = 3
        Me.lblProgressDetails.Text = "Status"
        '
        'lblCurrentProcess
        '
        Me.lblCurrentProcess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance5.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentProcess.Appearance = Appearance5
        Me.lblCurrentProcess.Location = New System.Drawing.Point(67, 6)
        Me.lblCurrentProcess.Name = "lblCurrentProcess"
        Me.lblCurrentProcess.Size = New System.Drawing.Size(449, 17)
        Me.lblCurrentProcess.TabIndex = 2
        Me.lblCurrentProcess.Text = "Current Process"
        '
        'loadIndicator
        '
        Me.loadIndicator.Active = False
        Me.loadIndicator.BackColor = System.Drawing.Color.Transparent
        Me.loadIndicator.Color = System.Drawing.SystemColors.HotTrack
        Me.loadIndicator.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.loadIndicator.InnerCircleRadius = 8
        Me.loadIndicator.Location = New System.Drawing.Point(12, 9)
        Me.loadIndicator.Name = "loadIndicator"
        Me.loadIndicator.NumberSpoke = 12
        Me.loadIndicator.OuterCircleRadius = 15
        Me.loadIndicator.RotationSpeed = 80
        Me.loadIndicator.Size = New System.Drawing.Size(49, 60)
        Me.loadIndicator.SpokeThickness = 2
        Me.loadIndicator.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
        Me.loadIndicator.TabIndex = 1
        Me.loadIndicator.Text = "loading"
        '
        'FrmCoreServiceMonitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(521, 162)
        Me.Controls.Add(Me.grpProgress)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmCoreServiceMonitor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Monitoring cairs.net Remote Service Process"
        CType(Me.grpProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpProgress.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpProgress As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents progBar As System.Windows.Forms.ProgressBar
    Friend WithEvents btnCancelOrViewError As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblProgressDetails As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblCurrentProcess As Infragistics.Win.Misc.UltraLabel
    Private WithEvents loadIndicator As Unique.CAIRS.UI.RotatingCircle
    Friend WithEvents lblRecord As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblInfo As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblAdditionalInformation As Infragistics.Win.Misc.UltraLabel
End Class
