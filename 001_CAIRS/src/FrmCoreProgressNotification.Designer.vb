Imports Infragistics.Win
Imports Infragistics.Win.Misc

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCoreProgressNotification
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            If disposing Then
                If m_coreActionGroup IsNot Nothing Then
                    m_coreActionGroup.Dispose()
                End If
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
		Dim appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmCoreProgressNotification))
		Me.grpProgress = New Infragistics.Win.Misc.UltraGroupBox()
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
		Me.grpProgress.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded4
		Me.grpProgress.Controls.Add(Me.progBar)
		Me.grpProgress.Controls.Add(Me.btnCancelOrViewError)
		Me.grpProgress.Controls.Add(Me.lblProgressDetails)
		Me.grpProgress.Controls.Add(Me.lblCurrentProcess)
		Me.grpProgress.Controls.Add(Me.loadIndicator)
		Me.grpProgress.Dock = System.Windows.Forms.DockStyle.Fill
		Me.grpProgress.Location = New System.Drawing.Point(0, 0)
		Me.grpProgress.Name = "grpProgress"
		Me.grpProgress.Size = New System.Drawing.Size(604, 99)
		Me.grpProgress.TabIndex = 0
		Me.grpProgress.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
		'
		'progBar
		'
		Me.progBar.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.progBar.Location = New System.Drawing.Point(2, 92)
		Me.progBar.Name = "progBar"
		Me.progBar.Size = New System.Drawing.Size(600, 5)
		Me.progBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
		Me.progBar.TabIndex = 1
		'
		'btnCancelOrViewError
		'
		Me.btnCancelOrViewError.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancelOrViewError.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
		Me.btnCancelOrViewError.Location = New System.Drawing.Point(487, 63)
		Me.btnCancelOrViewError.Name = "btnCancelOrViewError"
		Me.btnCancelOrViewError.Size = New System.Drawing.Size(112, 28)
		Me.btnCancelOrViewError.TabIndex = 4
		Me.btnCancelOrViewError.Text = "&Cancel"
		'
		'lblProgressDetails
		'
		Me.lblProgressDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		appearance1.BackColor = System.Drawing.Color.Transparent
		Me.lblProgressDetails.Appearance = appearance1
		Me.lblProgressDetails.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblProgressDetails.Location = New System.Drawing.Point(67, 63)
		Me.lblProgressDetails.Name = "lblProgressDetails"
		Me.lblProgressDetails.Size = New System.Drawing.Size(414, 20)
		Me.lblProgressDetails.TabIndex = 3
		Me.lblProgressDetails.Text = "Status"
		'
		'lblCurrentProcess
		'
		Me.lblCurrentProcess.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
						Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		appearance2.BackColor = System.Drawing.Color.Transparent
		Me.lblCurrentProcess.Appearance = appearance2
		Me.lblCurrentProcess.Location = New System.Drawing.Point(67, 6)
		Me.lblCurrentProcess.Name = "lblCurrentProcess"
		Me.lblCurrentProcess.Size = New System.Drawing.Size(532, 51)
		Me.lblCurrentProcess.TabIndex = 2
		Me.lblCurrentProcess.Text = "Current Process"
		'
		'loadIndicator
		'
		Me.loadIndicator.Active = False
		Me.loadIndicator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
						Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.loadIndicator.BackColor = System.Drawing.Color.Transparent
		Me.loadIndicator.Color = System.Drawing.SystemColors.HotTrack
		Me.loadIndicator.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.loadIndicator.InnerCircleRadius = 8
		Me.loadIndicator.Location = New System.Drawing.Point(12, 9)
		Me.loadIndicator.Name = "loadIndicator"
		Me.loadIndicator.NumberSpoke = 12
		Me.loadIndicator.OuterCircleRadius = 15
		Me.loadIndicator.RotationSpeed = 80
		Me.loadIndicator.Size = New System.Drawing.Size(49, 75)
		Me.loadIndicator.SpokeThickness = 2
		Me.loadIndicator.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
		Me.loadIndicator.TabIndex = 1
		Me.loadIndicator.Text = "loading"
		'
		'FrmCoreProgressNotification
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(604, 99)
		Me.Controls.Add(Me.grpProgress)
		Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.Name = "FrmCoreProgressNotification"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "Status Notification"
		CType(Me.grpProgress, System.ComponentModel.ISupportInitialize).EndInit()
		Me.grpProgress.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents grpProgress As Infragistics.Win.Misc.UltraGroupBox
	Friend WithEvents lblCurrentProcess As Infragistics.Win.Misc.UltraLabel
	Friend WithEvents lblProgressDetails As Infragistics.Win.Misc.UltraLabel
	Friend WithEvents btnCancelOrViewError As Infragistics.Win.Misc.UltraButton
	Private WithEvents loadIndicator As Unique.CAIRS.UI.RotatingCircle
	Friend WithEvents progBar As System.Windows.Forms.ProgressBar
End Class
