<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGasGauge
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
        Me.gasWait = New System.Windows.Forms.ProgressBar()
        Me.loadIndicator = New Unique.CAIRS.UI.RotatingCircle()
        Me.lblWaitingForResults = New System.Windows.Forms.Label()
        Me.lblFromServer = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'gasWait
        '
        Me.gasWait.Location = New System.Drawing.Point(245, 156)
        Me.gasWait.Name = "gasWait"
        Me.gasWait.Size = New System.Drawing.Size(112, 24)
        Me.gasWait.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.gasWait.TabIndex = 0
        Me.gasWait.Visible = False
        '
        'loadIndicator
        '
        Me.loadIndicator.Active = False
        Me.loadIndicator.BackColor = System.Drawing.Color.Transparent
        Me.loadIndicator.Color = System.Drawing.SystemColors.HotTrack
        Me.loadIndicator.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.loadIndicator.InnerCircleRadius = 4
        Me.loadIndicator.Location = New System.Drawing.Point(148, 51)
        Me.loadIndicator.Name = "loadIndicator"
        Me.loadIndicator.NumberSpoke = 12
        Me.loadIndicator.OuterCircleRadius = 9
        Me.loadIndicator.RotationSpeed = 80
        Me.loadIndicator.Size = New System.Drawing.Size(73, 69)
        Me.loadIndicator.SpokeThickness = 2
        Me.loadIndicator.StylePreset = Unique.CAIRS.UI.RotatingCircle.StylePresets.Star
        Me.loadIndicator.TabIndex = 0
        Me.loadIndicator.Text = "loading"
        '
        'lblWaitingForResults
        '
        Me.lblWaitingForResults.AutoSize = True
        Me.lblWaitingForResults.BackColor = System.Drawing.SystemColors.Control
        Me.lblWaitingForResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWaitingForResults.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblWaitingForResults.Location = New System.Drawing.Point(8, 135)
        Me.lblWaitingForResults.Name = "lblWaitingForResults"
        Me.lblWaitingForResults.Size = New System.Drawing.Size(132, 16)
        Me.lblWaitingForResults.TabIndex = 1
        Me.lblWaitingForResults.Text = "Waiting for results"
        Me.lblWaitingForResults.Visible = False
        '
        'lblFromServer
        '
        Me.lblFromServer.AutoSize = True
        Me.lblFromServer.BackColor = System.Drawing.SystemColors.Control
        Me.lblFromServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFromServer.ForeColor = System.Drawing.SystemColors.GrayText
        Me.lblFromServer.Location = New System.Drawing.Point(12, 156)
        Me.lblFromServer.Name = "lblFromServer"
        Me.lblFromServer.Size = New System.Drawing.Size(110, 16)
        Me.lblFromServer.TabIndex = 2
        Me.lblFromServer.Text = "from server . . ."
        Me.lblFromServer.Visible = False
        '
        'FrmGasGauge
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(369, 181)
        Me.ControlBox = False
        Me.Controls.Add(Me.lblWaitingForResults)
        Me.Controls.Add(Me.lblFromServer)
        Me.Controls.Add(Me.loadIndicator)
        Me.Controls.Add(Me.gasWait)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmGasGauge"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TransparencyKey = System.Drawing.SystemColors.Control
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gasWait As ProgressBar
    Friend WithEvents loadIndicator As Unique.CAIRS.UI.RotatingCircle
    Friend WithEvents lblWaitingForResults As Label
    Friend WithEvents lblFromServer As Label
End Class
