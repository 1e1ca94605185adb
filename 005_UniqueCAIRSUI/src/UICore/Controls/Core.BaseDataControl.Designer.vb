Namespace UICore.Controls
	<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CoreBaseDataControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
		Me.stbInfo = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
		Me.SuspendLayout()
		'
		'stbInfo
		'
		Me.stbInfo.Location = New System.Drawing.Point(0, 331)
		Me.stbInfo.Name = "stbInfo"
		Me.stbInfo.Size = New System.Drawing.Size(594, 20)
		Me.stbInfo.TabIndex = 0
		Me.stbInfo.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
		'
		'CoreBaseDataControl
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.stbInfo)
		Me.Name = "CoreBaseDataControl"
		Me.Size = New System.Drawing.Size(594, 351)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents stbInfo As Infragistics.Win.UltraWinStatusBar.UltraStatusBar

End Class
End Namespace
