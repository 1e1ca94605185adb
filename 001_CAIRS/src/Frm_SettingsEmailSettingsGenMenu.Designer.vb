<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SettingsEmailSettingsGenMenu
    Inherits CAIRSMenuListForm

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
        Me.pnlMain = New Infragistics.Win.Misc.UltraGroupBox()
        Me.ToAddressText = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnEmailTest = New Infragistics.Win.Misc.UltraButton()
        Me.lblSelectSite = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        CType(Me.ToAddressText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Etched
        Me.pnlMain.Controls.Add(Me.ToAddressText)
        Me.pnlMain.Controls.Add(Me.UltraLabel1)
        Me.pnlMain.Controls.Add(Me.btnEmailTest)
        Me.pnlMain.Controls.Add(Me.lblSelectSite)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlMain.Location = New System.Drawing.Point(0, 340)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(721, 154)
        Me.pnlMain.TabIndex = 3
        Me.pnlMain.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'ToAddressText
        '
        Me.ToAddressText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.ImageHAlign = Infragistics.Win.HAlign.Right
        Appearance1.ImageVAlign = Infragistics.Win.VAlign.Middle
        Me.ToAddressText.Appearance = Appearance1
        Me.ToAddressText.Location = New System.Drawing.Point(231, 76)
        Me.ToAddressText.Name = "ToAddressText"
        Me.ToAddressText.Size = New System.Drawing.Size(227, 21)
        Me.ToAddressText.TabIndex = 18
        '
        'UltraLabel1
        '
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance2
        Me.UltraLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UltraLabel1.Location = New System.Drawing.Point(88, 70)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(137, 33)
        Me.UltraLabel1.TabIndex = 17
        Me.UltraLabel1.Text = "Send Test Email To:"
        '
        'btnEmailTest
        '
        Me.btnEmailTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEmailTest.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVista
        Me.btnEmailTest.Location = New System.Drawing.Point(501, 70)
        Me.btnEmailTest.Name = "btnEmailTest"
        Me.btnEmailTest.Size = New System.Drawing.Size(112, 27)
        Me.btnEmailTest.TabIndex = 16
        Me.btnEmailTest.Text = "&Test"
        '
        'lblSelectSite
        '
        Appearance3.BackColor = System.Drawing.Color.Transparent
        Appearance3.TextHAlignAsString = "Left"
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblSelectSite.Appearance = Appearance3
        Me.lblSelectSite.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectSite.Location = New System.Drawing.Point(40, 42)
        Me.lblSelectSite.Name = "lblSelectSite"
        Me.lblSelectSite.Size = New System.Drawing.Size(137, 33)
        Me.lblSelectSite.TabIndex = 8
        Me.lblSelectSite.Text = "Test Email Settings"
        '
        'Frm_SettingsEmailSettingsGenMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(721, 494)
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "Frm_SettingsEmailSettingsGenMenu"
        Me.Text = "Frm_SettingsEmailSettingsGenMenu"
        Me.Controls.SetChildIndex(Me.pnlMain, 0)
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        CType(Me.ToAddressText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlMain As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lblSelectSite As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnEmailTest As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ToAddressText As Infragistics.Win.UltraWinEditors.UltraTextEditor
End Class
