<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillExecutionStatus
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.grpProgress = New Infragistics.Win.Misc.UltraGroupBox
        Me.progBar = New System.Windows.Forms.ProgressBar
        Me.lblCurrentProcess = New Infragistics.Win.Misc.UltraLabel
        Me.btnDetails = New Infragistics.Win.Misc.UltraButton
        Me.lblProgressDetails = New Infragistics.Win.Misc.UltraLabel
        Me.loadIndicator = New Unique.CAIRS.UI.RotatingCircle
        CType(Me.grpProgress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpProgress
        '
        Me.grpProgress.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Office2007Ribbon
        Me.grpProgress.Controls.Add(Me.lblProgressDetails)
        Me.grpProgress.Controls.Add(Me.btnDetails)
        Me.grpProgress.Controls.Add(Me.progBar)
        Me.grpProgress.Controls.Add(Me.lblCurrentProcess)
        Me.grpProgress.Controls.Add(Me.loadIndicator)
        Me.grpProgress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpProgress.Location = New System.Drawing.Point(0, 0)
        Me.grpProgress.Name = "grpProgress"
        Me.grpProgress.Size = New System.Drawing.Size(310, 162)
        Me.grpProgress.TabIndex = 1
        Me.grpProgress.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'progBar
        '
        Me.progBar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.progBar.Location = New System.Drawing.Point(2, 155)
        Me.progBar.Name = "progBar"
        Me.progBar.Size = New System.Drawing.Size(306, 5)
        Me.progBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.progBar.TabIndex = 1
        '
        'lblCurrentProcess
        '
        Me.lblCurrentProcess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Me.lblCurrentProcess.Appearance = Appearance1
        Me.lblCurrentProcess.Location = New System.Drawing.Point(60, 21)
        Me.lblCurrentProcess.Name = "lblCurrentProcess"
        Me.lblCurrentProcess.Size = New System.Drawing.Size(238, 17)
        Me.lblCurrentProcess.TabIndex = 2
        Me.lblCurrentProcess.Text = "Bill Execution..."
        '
        'btnDetails
        '
        Me.btnDetails.Location = New System.Drawing.Point(223, 128)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Size = New System.Drawing.Size(75, 23)
        Me.btnDetails.TabIndex = 2
        Me.btnDetails.Text = "View Details"
        '
        'lblProgressDetails
        '
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Me.lblProgressDetails.Appearance = Appearance2
        Me.lblProgressDetails.Location = New System.Drawing.Point(67, 44)
        Me.lblProgressDetails.Name = "lblProgressDetails"
        Me.lblProgressDetails.Size = New System.Drawing.Size(231, 78)
        Me.lblProgressDetails.TabIndex = 3
        '
        'loadIndicator
        '
        Me.loadIndicator.Active = False
        Me.loadIndicator.BackColor = System.Drawing.Color.Transparent
        Me.loadIndicator.Color = System.Drawing.SystemColors.HotTrack
        Me.loadIndicator.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.loadIndicator.InnerCircleRadius = 8
        Me.loadIndicator.Location = New System.Drawing.Point(5, 6)
        Me.loadIndicator.Name = "loadIndicator"
        Me.loadIndicator.NumberSpoke = 12
        Me.loadIndicator.OuterCircleRadius = 15
        Me.loadIndicator.RotationSpeed = 80
        Me.loadIndicator.Size = New System.Drawing.Size(49, 45)
        Me.loadIndicator.SpokeThickness = 2
        Me.loadIndicator.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.MacOSX
        Me.loadIndicator.TabIndex = 1
        Me.loadIndicator.Text = "loading"
        '
        'FrmBillExecutionStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(310, 162)
        Me.Controls.Add(Me.grpProgress)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmBillExecutionStatus"
        Me.Text = " Execution Status"
        CType(Me.grpProgress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpProgress.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpProgress As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents progBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblCurrentProcess As Infragistics.Win.Misc.UltraLabel
    Private WithEvents loadIndicator As Unique.CAIRS.UI.RotatingCircle
    Friend WithEvents lblProgressDetails As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnDetails As Infragistics.Win.Misc.UltraButton
End Class
