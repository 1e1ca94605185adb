<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SettingsArchive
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
        Me.WizardTemplate1 = New MivaVik.WizardTemplate()
        Me.WizardPageFinish = New MivaVik.WizardPage()
        Me.amcMediaImport = New CAIRS.AddModifyDisplayControl()
        Me.TextBoxSummary = New System.Windows.Forms.TextBox()
        Me.WizardPageStart = New MivaVik.WizardPage()
        Me.DateTimePickerTo = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePickerFrom = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButtnRestore = New System.Windows.Forms.RadioButton()
        Me.RadioButtnArchive = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.WizardPageCallType = New MivaVik.WizardPage()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.CheckBoxAll = New System.Windows.Forms.CheckBox()
        Me.WizardTemplate1.SuspendLayout()
        Me.WizardPageFinish.SuspendLayout()
        Me.WizardPageStart.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.WizardPageCallType.SuspendLayout()
        Me.SuspendLayout()
        '
        'WizardTemplate1
        '
        Me.WizardTemplate1.BannerImage = Nothing
        Me.WizardTemplate1.Controls.Add(Me.WizardPageFinish)
        Me.WizardTemplate1.Controls.Add(Me.WizardPageStart)
        Me.WizardTemplate1.Controls.Add(Me.WizardPageCallType)
        Me.WizardTemplate1.Location = New System.Drawing.Point(-2, 2)
        Me.WizardTemplate1.Margin = New System.Windows.Forms.Padding(2)
        Me.WizardTemplate1.Name = "WizardTemplate1"
        Me.WizardTemplate1.Pages.Add(Me.WizardPageStart)
        Me.WizardTemplate1.Pages.Add(Me.WizardPageCallType)
        Me.WizardTemplate1.Pages.Add(Me.WizardPageFinish)
        Me.WizardTemplate1.Size = New System.Drawing.Size(602, 414)
        Me.WizardTemplate1.StartItemIndex = 0
        Me.WizardTemplate1.TabIndex = 0
        '
        'WizardPageFinish
        '
        Me.WizardPageFinish.Controls.Add(Me.amcMediaImport)
        Me.WizardPageFinish.Controls.Add(Me.TextBoxSummary)
        Me.WizardPageFinish.HasCancelButton = True
        Me.WizardPageFinish.HasFinishButton = True
        Me.WizardPageFinish.HasNextButton = False
        Me.WizardPageFinish.HasPreviousButton = True
        Me.WizardPageFinish.HeaderCaption = "Archive/Restore Summary"
        Me.WizardPageFinish.Location = New System.Drawing.Point(0, 56)
        Me.WizardPageFinish.Margin = New System.Windows.Forms.Padding(2)
        Me.WizardPageFinish.Name = "WizardPageFinish"
        Me.WizardPageFinish.PageStyle = MivaVik.PageStyle.Standard
        Me.WizardPageFinish.Size = New System.Drawing.Size(602, 318)
        Me.WizardPageFinish.SubHeaderCaption = "Click Finish Button to complete the Archive/Restore"
        Me.WizardPageFinish.TabIndex = 6
        Me.WizardPageFinish.Text = "New Tab Item 3"
        '
        'amcMediaImport
        '
        Me.amcMediaImport.BackColor = System.Drawing.Color.White
        Me.amcMediaImport.BannerImage = Nothing
        Me.amcMediaImport.BannerLabelText = Nothing
        Me.amcMediaImport.BannerVisible = False
        Me.amcMediaImport.Caption = Nothing
        Me.amcMediaImport.DefaultCustomDisplayDataset = Nothing
        Me.amcMediaImport.DontRetrieveDropDown = Nothing
        Me.amcMediaImport.Location = New System.Drawing.Point(-52, -13)
        Me.amcMediaImport.Margin = New System.Windows.Forms.Padding(4)
        Me.amcMediaImport.ModelState = Nothing
        Me.amcMediaImport.Name = "amcMediaImport"
        Me.amcMediaImport.ShowBannerCaption = False
        Me.amcMediaImport.ShowCaption = True
        Me.amcMediaImport.ShowCardView = True
        Me.amcMediaImport.ShowImageSelectorOnByteField = True
        Me.amcMediaImport.Size = New System.Drawing.Size(911, 14)
        Me.amcMediaImport.TabIndex = 10
        Me.amcMediaImport.Visible = False
        '
        'TextBoxSummary
        '
        Me.TextBoxSummary.Location = New System.Drawing.Point(68, 68)
        Me.TextBoxSummary.Margin = New System.Windows.Forms.Padding(2)
        Me.TextBoxSummary.Multiline = True
        Me.TextBoxSummary.Name = "TextBoxSummary"
        Me.TextBoxSummary.Size = New System.Drawing.Size(467, 148)
        Me.TextBoxSummary.TabIndex = 2
        '
        'WizardPageStart
        '
        Me.WizardPageStart.Controls.Add(Me.DateTimePickerTo)
        Me.WizardPageStart.Controls.Add(Me.DateTimePickerFrom)
        Me.WizardPageStart.Controls.Add(Me.Label3)
        Me.WizardPageStart.Controls.Add(Me.Label2)
        Me.WizardPageStart.Controls.Add(Me.GroupBox1)
        Me.WizardPageStart.Controls.Add(Me.Label1)
        Me.WizardPageStart.HasCancelButton = True
        Me.WizardPageStart.HasFinishButton = False
        Me.WizardPageStart.HasNextButton = True
        Me.WizardPageStart.HasPreviousButton = False
        Me.WizardPageStart.HeaderCaption = "Archive or Restore"
        Me.WizardPageStart.Location = New System.Drawing.Point(0, 56)
        Me.WizardPageStart.Margin = New System.Windows.Forms.Padding(2)
        Me.WizardPageStart.Name = "WizardPageStart"
        Me.WizardPageStart.PageStyle = MivaVik.PageStyle.Standard
        Me.WizardPageStart.Size = New System.Drawing.Size(602, 318)
        Me.WizardPageStart.SubHeaderCaption = "Select from Archive or Restore and Date range."
        Me.WizardPageStart.TabIndex = 4
        Me.WizardPageStart.Text = "New Tab Item 1"
        '
        'DateTimePickerTo
        '
        Me.DateTimePickerTo.Location = New System.Drawing.Point(307, 189)
        Me.DateTimePickerTo.Margin = New System.Windows.Forms.Padding(2)
        Me.DateTimePickerTo.Name = "DateTimePickerTo"
        Me.DateTimePickerTo.Size = New System.Drawing.Size(211, 20)
        Me.DateTimePickerTo.TabIndex = 7
        '
        'DateTimePickerFrom
        '
        Me.DateTimePickerFrom.Location = New System.Drawing.Point(65, 189)
        Me.DateTimePickerFrom.Margin = New System.Windows.Forms.Padding(2)
        Me.DateTimePickerFrom.Name = "DateTimePickerFrom"
        Me.DateTimePickerFrom.Size = New System.Drawing.Size(211, 20)
        Me.DateTimePickerFrom.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(388, 161)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "To:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(159, 161)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "From:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButtnRestore)
        Me.GroupBox1.Controls.Add(Me.RadioButtnArchive)
        Me.GroupBox1.Location = New System.Drawing.Point(190, 49)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(199, 81)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'RadioButtnRestore
        '
        Me.RadioButtnRestore.AutoSize = True
        Me.RadioButtnRestore.Location = New System.Drawing.Point(40, 46)
        Me.RadioButtnRestore.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtnRestore.Name = "RadioButtnRestore"
        Me.RadioButtnRestore.Size = New System.Drawing.Size(120, 17)
        Me.RadioButtnRestore.TabIndex = 1
        Me.RadioButtnRestore.Text = "Restore Call Record"
        Me.RadioButtnRestore.UseVisualStyleBackColor = True
        '
        'RadioButtnArchive
        '
        Me.RadioButtnArchive.AutoSize = True
        Me.RadioButtnArchive.Checked = True
        Me.RadioButtnArchive.Location = New System.Drawing.Point(40, 17)
        Me.RadioButtnArchive.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtnArchive.Name = "RadioButtnArchive"
        Me.RadioButtnArchive.Size = New System.Drawing.Size(119, 17)
        Me.RadioButtnArchive.TabIndex = 0
        Me.RadioButtnArchive.TabStop = True
        Me.RadioButtnArchive.Text = "Archive Call Record"
        Me.RadioButtnArchive.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 12)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(126, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Archive or Restore"
        '
        'WizardPageCallType
        '
        Me.WizardPageCallType.Controls.Add(Me.CheckedListBox1)
        Me.WizardPageCallType.Controls.Add(Me.CheckBoxAll)
        Me.WizardPageCallType.HasCancelButton = True
        Me.WizardPageCallType.HasFinishButton = False
        Me.WizardPageCallType.HasNextButton = True
        Me.WizardPageCallType.HasPreviousButton = True
        Me.WizardPageCallType.HeaderCaption = "Call Types"
        Me.WizardPageCallType.Location = New System.Drawing.Point(0, 56)
        Me.WizardPageCallType.Margin = New System.Windows.Forms.Padding(2)
        Me.WizardPageCallType.Name = "WizardPageCallType"
        Me.WizardPageCallType.PageStyle = MivaVik.PageStyle.Standard
        Me.WizardPageCallType.Size = New System.Drawing.Size(602, 318)
        Me.WizardPageCallType.SubHeaderCaption = "Select the Call Types that you would like to be including in the Archive or Resto" & _
            "re"
        Me.WizardPageCallType.TabIndex = 5
        Me.WizardPageCallType.Text = "New Tab Item 2"
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(34, 26)
        Me.CheckedListBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(542, 259)
        Me.CheckedListBox1.TabIndex = 1
        '
        'CheckBoxAll
        '
        Me.CheckBoxAll.AutoSize = True
        Me.CheckBoxAll.Checked = True
        Me.CheckBoxAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxAll.Location = New System.Drawing.Point(34, 5)
        Me.CheckBoxAll.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBoxAll.Name = "CheckBoxAll"
        Me.CheckBoxAll.Size = New System.Drawing.Size(45, 17)
        Me.CheckBoxAll.TabIndex = 0
        Me.CheckBoxAll.Text = "ALL"
        Me.CheckBoxAll.UseVisualStyleBackColor = True
        '
        'Frm_SettingsArchive
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 414)
        Me.Controls.Add(Me.WizardTemplate1)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Frm_SettingsArchive"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Archive Wizard"
        Me.WizardTemplate1.ResumeLayout(False)
        Me.WizardPageFinish.ResumeLayout(False)
        Me.WizardPageFinish.PerformLayout()
        Me.WizardPageStart.ResumeLayout(False)
        Me.WizardPageStart.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.WizardPageCallType.ResumeLayout(False)
        Me.WizardPageCallType.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WizardTemplate1 As MivaVik.WizardTemplate
    Friend WithEvents WizardPageStart As MivaVik.WizardPage
    Friend WithEvents WizardPageCallType As MivaVik.WizardPage
    Friend WithEvents WizardPageFinish As MivaVik.WizardPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtnRestore As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtnArchive As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents CheckBoxAll As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePickerTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePickerFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents TextBoxSummary As System.Windows.Forms.TextBox
    Friend WithEvents amcMediaImport As CAIRS.AddModifyDisplayControl
End Class
