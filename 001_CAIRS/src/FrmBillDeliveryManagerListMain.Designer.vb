<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillDeliveryManagerListMain
    Inherits FrmGenericListMain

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
        Me.stbSettingInfo = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar
        Me.SuspendLayout()
        '
        'stbSettingInfo
        '
        Me.stbSettingInfo.BorderStylePanel = Infragistics.Win.UIElementBorderStyle.Etched
        Me.stbSettingInfo.Location = New System.Drawing.Point(0, 573)
        Me.stbSettingInfo.Name = "stbSettingInfo"
        Me.stbSettingInfo.Size = New System.Drawing.Size(1023, 22)
        Me.stbSettingInfo.TabIndex = 1
        Me.stbSettingInfo.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        Me.stbSettingInfo.WrapText = False
        '
        'FrmBillDeliveryManagerListMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1023, 595)
        Me.Controls.Add(Me.stbSettingInfo)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillDeliveryManagerListMain"
        Me.Text = "Bill Delivery Manager"
        Me.Controls.SetChildIndex(Me.stbSettingInfo, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents stbSettingInfo As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
End Class
