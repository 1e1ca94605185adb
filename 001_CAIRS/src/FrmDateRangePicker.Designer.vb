<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDateRangePicker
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
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.grpAll = New Infragistics.Win.Misc.UltraGroupBox()
        Me.UltraDateTimeEditor2 = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.UltraDateTimeEditor1 = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.lblStart = New Infragistics.Win.Misc.UltraLabel()
        Me.lblEnd = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAll.SuspendLayout()
        CType(Me.UltraDateTimeEditor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UltraDateTimeEditor1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOK.Location = New System.Drawing.Point(131, 106)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(72, 23)
        Me.BtnOK.TabIndex = 1
        Me.BtnOK.Text = "OK"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.Location = New System.Drawing.Point(209, 106)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(72, 23)
        Me.BtnCancel.TabIndex = 2
        Me.BtnCancel.Text = "Cancel"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'grpAll
        '
        Me.grpAll.BorderStyle = CType(12, Infragistics.Win.Misc.GroupBoxBorderStyle)
        Me.grpAll.Controls.Add(Me.lblEnd)
        Me.grpAll.Controls.Add(Me.lblStart)
        Me.grpAll.Controls.Add(Me.UltraDateTimeEditor2)
        Me.grpAll.Controls.Add(Me.UltraDateTimeEditor1)
        Me.grpAll.Controls.Add(Me.BtnCancel)
        Me.grpAll.Controls.Add(Me.BtnOK)
        Me.grpAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAll.Location = New System.Drawing.Point(0, 0)
        Me.grpAll.Name = "grpAll"
        Me.grpAll.Size = New System.Drawing.Size(293, 138)
        Me.grpAll.TabIndex = 3
        Me.grpAll.ViewStyle = CType(3, Infragistics.Win.Misc.GroupBoxViewStyle)
        '
        'UltraDateTimeEditor2
        '
        Me.UltraDateTimeEditor2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraDateTimeEditor2.DateTime = New Date(0)
        Me.UltraDateTimeEditor2.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.UltraDateTimeEditor2.Location = New System.Drawing.Point(12, 76)
        Me.UltraDateTimeEditor2.MaskInput = "{date}"
        Me.UltraDateTimeEditor2.MinDate = New Date(2013, 6, 26, 9, 27, 16, 0)
        Me.UltraDateTimeEditor2.Name = "UltraDateTimeEditor2"
        Me.UltraDateTimeEditor2.Size = New System.Drawing.Size(269, 24)
        Me.UltraDateTimeEditor2.TabIndex = 4
        Me.UltraDateTimeEditor2.Value = New Date(0)
        '
        'UltraDateTimeEditor1
        '
        Me.UltraDateTimeEditor1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UltraDateTimeEditor1.DateTime = New Date(0)
        Me.UltraDateTimeEditor1.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.UltraDateTimeEditor1.Location = New System.Drawing.Point(12, 28)
        Me.UltraDateTimeEditor1.MaskInput = "{date}"
        Me.UltraDateTimeEditor1.MinDate = New Date(2013, 6, 26, 9, 27, 16, 0)
        Me.UltraDateTimeEditor1.Name = "UltraDateTimeEditor1"
        Me.UltraDateTimeEditor1.Size = New System.Drawing.Size(269, 24)
        Me.UltraDateTimeEditor1.TabIndex = 3
        Me.UltraDateTimeEditor1.Value = New Date(0)
        '
        'lblStart
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblStart.Appearance = Appearance1
        Me.lblStart.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblStart.Location = New System.Drawing.Point(12, 6)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(269, 22)
        Me.lblStart.TabIndex = 7
        Me.lblStart.Text = "Start Date:"
        '
        'lblEnd
        '
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Appearance2.TextHAlignAsString = "Left"
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblEnd.Appearance = Appearance2
        Me.lblEnd.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblEnd.Location = New System.Drawing.Point(12, 58)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(269, 22)
        Me.lblEnd.TabIndex = 8
        Me.lblEnd.Text = "End Date:"
        '
        'FrmDateRangePicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(293, 138)
        Me.Controls.Add(Me.grpAll)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmDateRangePicker"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Choose Date Range"
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAll.ResumeLayout(False)
        Me.grpAll.PerformLayout()
        CType(Me.UltraDateTimeEditor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UltraDateTimeEditor1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnOK As System.Windows.Forms.Button
    Friend WithEvents BtnCancel As System.Windows.Forms.Button
    Friend WithEvents grpAll As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents UltraDateTimeEditor1 As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents UltraDateTimeEditor2 As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents lblEnd As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents lblStart As Infragistics.Win.Misc.UltraLabel
End Class
