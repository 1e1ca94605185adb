<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCalculator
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
        Me.UltraCalculator1 = New Infragistics.Win.UltraWinEditors.UltraWinCalc.UltraCalculator
        CType(Me.UltraCalculator1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraCalculator1
        '
        Me.UltraCalculator1.Location = New System.Drawing.Point(2, 3)
        Me.UltraCalculator1.Name = "UltraCalculator1"
        Me.UltraCalculator1.Size = New System.Drawing.Size(315, 285)
        Me.UltraCalculator1.TabIndex = 0
        Me.UltraCalculator1.Text = "0."
        '
        'FrmCalculator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(316, 290)
        Me.Controls.Add(Me.UltraCalculator1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmCalculator"
        Me.Text = "Calculator"
        CType(Me.UltraCalculator1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraCalculator1 As Infragistics.Win.UltraWinEditors.UltraWinCalc.UltraCalculator
End Class
