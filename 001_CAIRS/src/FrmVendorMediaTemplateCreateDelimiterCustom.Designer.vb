<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVendorMediaTemplateCreateDelimiterCustom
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
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.grpAll = New Infragistics.Win.Misc.UltraGroupBox()
        Me.txtAsciiValue = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.txtText = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.txtDelimiterName = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.lblDelimiterName = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAll.SuspendLayout()
        CType(Me.txtAsciiValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDelimiterName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAll
        '
        Me.grpAll.Controls.Add(Me.txtAsciiValue)
        Me.grpAll.Controls.Add(Me.UltraLabel2)
        Me.grpAll.Controls.Add(Me.txtText)
        Me.grpAll.Controls.Add(Me.UltraLabel1)
        Me.grpAll.Controls.Add(Me.btnOK)
        Me.grpAll.Controls.Add(Me.btnCancel)
        Me.grpAll.Controls.Add(Me.txtDelimiterName)
        Me.grpAll.Controls.Add(Me.lblDelimiterName)
        Me.grpAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAll.Location = New System.Drawing.Point(0, 0)
        Me.grpAll.Name = "grpAll"
        Me.grpAll.Size = New System.Drawing.Size(463, 138)
        Me.grpAll.TabIndex = 0
        Me.grpAll.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'txtAsciiValue
        '
        Me.txtAsciiValue.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.txtAsciiValue.Location = New System.Drawing.Point(145, 71)
        Me.txtAsciiValue.MaxLength = 3
        Me.txtAsciiValue.Name = "txtAsciiValue"
        Me.txtAsciiValue.NullText = "Enter the numeric ascii value of the desired delimiter."
        Appearance10.ForeColor = System.Drawing.Color.Gray
        Me.txtAsciiValue.NullTextAppearance = Appearance10
        Me.txtAsciiValue.Size = New System.Drawing.Size(312, 24)
        Me.txtAsciiValue.TabIndex = 7
        '
        'UltraLabel2
        '
        Appearance8.BackColor = System.Drawing.Color.Transparent
        Appearance8.TextVAlignAsString = "Middle"
        Me.UltraLabel2.Appearance = Appearance8
        Me.UltraLabel2.Location = New System.Drawing.Point(19, 72)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(116, 20)
        Me.UltraLabel2.TabIndex = 6
        Me.UltraLabel2.Text = "Delimiter Ascii Value"
        '
        'txtText
        '
        Me.txtText.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.txtText.Location = New System.Drawing.Point(145, 45)
        Me.txtText.MaxLength = 1
        Me.txtText.Name = "txtText"
        Me.txtText.NullText = "No valid value entered.  Enter a single character delimiter."
        Appearance9.ForeColor = System.Drawing.Color.Gray
        Me.txtText.NullTextAppearance = Appearance9
        Me.txtText.Size = New System.Drawing.Size(312, 24)
        Me.txtText.TabIndex = 5
        '
        'UltraLabel1
        '
        Appearance6.BackColor = System.Drawing.Color.Transparent
        Appearance6.TextVAlignAsString = "Middle"
        Me.UltraLabel1.Appearance = Appearance6
        Me.UltraLabel1.Location = New System.Drawing.Point(19, 46)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(116, 20)
        Me.UltraLabel1.TabIndex = 4
        Me.UltraLabel1.Text = "Delimiter Text"
        '
        'btnOK
        '
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.btnOK.Location = New System.Drawing.Point(255, 106)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(98, 26)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "&OK"
        '
        'btnCancel
        '
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2007RibbonButton
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(359, 106)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(98, 26)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        '
        'txtDelimiterName
        '
        Me.txtDelimiterName.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.txtDelimiterName.Location = New System.Drawing.Point(145, 19)
        Me.txtDelimiterName.MaxLength = 50
        Me.txtDelimiterName.Name = "txtDelimiterName"
        Me.txtDelimiterName.NullText = "Enter a name to describe the delimiter."
        Appearance7.ForeColor = System.Drawing.Color.Gray
        Me.txtDelimiterName.NullTextAppearance = Appearance7
        Me.txtDelimiterName.Size = New System.Drawing.Size(312, 24)
        Me.txtDelimiterName.TabIndex = 1
        '
        'lblDelimiterName
        '
        Appearance4.BackColor = System.Drawing.Color.Transparent
        Appearance4.TextVAlignAsString = "Middle"
        Me.lblDelimiterName.Appearance = Appearance4
        Me.lblDelimiterName.Location = New System.Drawing.Point(19, 20)
        Me.lblDelimiterName.Name = "lblDelimiterName"
        Me.lblDelimiterName.Size = New System.Drawing.Size(116, 20)
        Me.lblDelimiterName.TabIndex = 0
        Me.lblDelimiterName.Text = "Delimiter Name"
        '
        'FrmVendorMediaTemplateCreateDelimiterCustom
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(463, 138)
        Me.Controls.Add(Me.grpAll)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FrmVendorMediaTemplateCreateDelimiterCustom"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Delimiter"
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAll.ResumeLayout(False)
        Me.grpAll.PerformLayout()
        CType(Me.txtAsciiValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDelimiterName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAll As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lblDelimiterName As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDelimiterName As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
    Friend WithEvents txtAsciiValue As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtText As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
End Class
