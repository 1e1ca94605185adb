<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SwitchSyncRecurrence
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
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance15 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance16 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance19 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance22 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance23 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.grpAppointment = New System.Windows.Forms.GroupBox
        Me.lblAppointment = New System.Windows.Forms.Label
        Me.datAppointment = New System.Windows.Forms.DateTimePicker
        Me.grpPattern = New System.Windows.Forms.GroupBox
        Me.radIntervalMonthly = New System.Windows.Forms.RadioButton
        Me.radIntervalWeekly = New System.Windows.Forms.RadioButton
        Me.radIntervalDaily = New System.Windows.Forms.RadioButton
        Me.grpDaily = New System.Windows.Forms.GroupBox
        Me.lblDailyEvery = New System.Windows.Forms.Label
        Me.txtDailyEvery = New System.Windows.Forms.TextBox
        Me.radDailyWeekday = New System.Windows.Forms.RadioButton
        Me.radDailyEvery = New System.Windows.Forms.RadioButton
        Me.grpMonthly = New System.Windows.Forms.GroupBox
        Me.txtMonthlyThe = New System.Windows.Forms.TextBox
        Me.lblMonthlyThe2 = New System.Windows.Forms.Label
        Me.lblMonthlyThe1 = New System.Windows.Forms.Label
        Me.cmdMonthlyThe2 = New System.Windows.Forms.ComboBox
        Me.cmbMonthlyThe1 = New System.Windows.Forms.ComboBox
        Me.lblDayMonthly2 = New System.Windows.Forms.Label
        Me.txtMonthlyDay2 = New System.Windows.Forms.TextBox
        Me.lblMonthlyDay1 = New System.Windows.Forms.Label
        Me.txtMonthlyDay1 = New System.Windows.Forms.TextBox
        Me.radMonthlyThe = New System.Windows.Forms.RadioButton
        Me.radMonthlyDay = New System.Windows.Forms.RadioButton
        Me.grpWeekly = New System.Windows.Forms.GroupBox
        Me.chkSaturday = New System.Windows.Forms.CheckBox
        Me.chkFriday = New System.Windows.Forms.CheckBox
        Me.chkThursday = New System.Windows.Forms.CheckBox
        Me.chkWednesday = New System.Windows.Forms.CheckBox
        Me.chkTuesday = New System.Windows.Forms.CheckBox
        Me.chkMonday = New System.Windows.Forms.CheckBox
        Me.chkSunday = New System.Windows.Forms.CheckBox
        Me.lblWeeklyRecur2 = New System.Windows.Forms.Label
        Me.lblWeeklyRecur1 = New System.Windows.Forms.Label
        Me.txtWeeklyRecur = New System.Windows.Forms.TextBox
        Me.grpRange = New System.Windows.Forms.GroupBox
        Me.lblRange = New System.Windows.Forms.Label
        Me.ugridScheduleData = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.radNoEnd = New System.Windows.Forms.RadioButton
        Me.datRange = New System.Windows.Forms.DateTimePicker
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.grdScheduleData = New CAIRS.GridControl
        Me.grpAppointment.SuspendLayout()
        Me.grpPattern.SuspendLayout()
        Me.grpDaily.SuspendLayout()
        Me.grpMonthly.SuspendLayout()
        Me.grpWeekly.SuspendLayout()
        Me.grpRange.SuspendLayout()
        CType(Me.ugridScheduleData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpAppointment
        '
        Me.grpAppointment.Controls.Add(Me.lblAppointment)
        Me.grpAppointment.Controls.Add(Me.datAppointment)
        Me.grpAppointment.Location = New System.Drawing.Point(12, 143)
        Me.grpAppointment.Name = "grpAppointment"
        Me.grpAppointment.Size = New System.Drawing.Size(494, 51)
        Me.grpAppointment.TabIndex = 0
        Me.grpAppointment.TabStop = False
        Me.grpAppointment.Text = "Appointment time"
        '
        'lblAppointment
        '
        Me.lblAppointment.AutoSize = True
        Me.lblAppointment.Location = New System.Drawing.Point(10, 24)
        Me.lblAppointment.Margin = New System.Windows.Forms.Padding(3)
        Me.lblAppointment.Name = "lblAppointment"
        Me.lblAppointment.Size = New System.Drawing.Size(32, 13)
        Me.lblAppointment.TabIndex = 1
        Me.lblAppointment.Text = "Start:"
        '
        'datAppointment
        '
        Me.datAppointment.CustomFormat = "hh:mm tt"
        Me.datAppointment.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.datAppointment.Location = New System.Drawing.Point(45, 20)
        Me.datAppointment.Name = "datAppointment"
        Me.datAppointment.ShowUpDown = True
        Me.datAppointment.Size = New System.Drawing.Size(75, 20)
        Me.datAppointment.TabIndex = 0
        '
        'grpPattern
        '
        Me.grpPattern.Controls.Add(Me.radIntervalMonthly)
        Me.grpPattern.Controls.Add(Me.radIntervalWeekly)
        Me.grpPattern.Controls.Add(Me.radIntervalDaily)
        Me.grpPattern.Controls.Add(Me.grpDaily)
        Me.grpPattern.Controls.Add(Me.grpMonthly)
        Me.grpPattern.Controls.Add(Me.grpWeekly)
        Me.grpPattern.Location = New System.Drawing.Point(12, 200)
        Me.grpPattern.Name = "grpPattern"
        Me.grpPattern.Size = New System.Drawing.Size(494, 136)
        Me.grpPattern.TabIndex = 1
        Me.grpPattern.TabStop = False
        Me.grpPattern.Text = "Recurrence pattern"
        '
        'radIntervalMonthly
        '
        Me.radIntervalMonthly.AutoSize = True
        Me.radIntervalMonthly.Location = New System.Drawing.Point(13, 75)
        Me.radIntervalMonthly.Margin = New System.Windows.Forms.Padding(5)
        Me.radIntervalMonthly.Name = "radIntervalMonthly"
        Me.radIntervalMonthly.Size = New System.Drawing.Size(62, 17)
        Me.radIntervalMonthly.TabIndex = 4
        Me.radIntervalMonthly.TabStop = True
        Me.radIntervalMonthly.Text = "Monthly"
        Me.radIntervalMonthly.UseVisualStyleBackColor = True
        '
        'radIntervalWeekly
        '
        Me.radIntervalWeekly.AutoSize = True
        Me.radIntervalWeekly.Location = New System.Drawing.Point(13, 48)
        Me.radIntervalWeekly.Margin = New System.Windows.Forms.Padding(5)
        Me.radIntervalWeekly.Name = "radIntervalWeekly"
        Me.radIntervalWeekly.Size = New System.Drawing.Size(61, 17)
        Me.radIntervalWeekly.TabIndex = 3
        Me.radIntervalWeekly.TabStop = True
        Me.radIntervalWeekly.Text = "Weekly"
        Me.radIntervalWeekly.UseVisualStyleBackColor = True
        '
        'radIntervalDaily
        '
        Me.radIntervalDaily.AutoSize = True
        Me.radIntervalDaily.Checked = True
        Me.radIntervalDaily.Location = New System.Drawing.Point(13, 21)
        Me.radIntervalDaily.Margin = New System.Windows.Forms.Padding(10, 5, 5, 5)
        Me.radIntervalDaily.Name = "radIntervalDaily"
        Me.radIntervalDaily.Size = New System.Drawing.Size(48, 17)
        Me.radIntervalDaily.TabIndex = 2
        Me.radIntervalDaily.TabStop = True
        Me.radIntervalDaily.Text = "Daily"
        Me.radIntervalDaily.UseVisualStyleBackColor = True
        '
        'grpDaily
        '
        Me.grpDaily.Controls.Add(Me.lblDailyEvery)
        Me.grpDaily.Controls.Add(Me.txtDailyEvery)
        Me.grpDaily.Controls.Add(Me.radDailyWeekday)
        Me.grpDaily.Controls.Add(Me.radDailyEvery)
        Me.grpDaily.Location = New System.Drawing.Point(115, 0)
        Me.grpDaily.Name = "grpDaily"
        Me.grpDaily.Size = New System.Drawing.Size(379, 136)
        Me.grpDaily.TabIndex = 1
        Me.grpDaily.TabStop = False
        '
        'lblDailyEvery
        '
        Me.lblDailyEvery.AutoSize = True
        Me.lblDailyEvery.Location = New System.Drawing.Point(108, 23)
        Me.lblDailyEvery.Name = "lblDailyEvery"
        Me.lblDailyEvery.Size = New System.Drawing.Size(35, 13)
        Me.lblDailyEvery.TabIndex = 3
        Me.lblDailyEvery.Text = "day(s)"
        '
        'txtDailyEvery
        '
        Me.txtDailyEvery.Location = New System.Drawing.Point(69, 20)
        Me.txtDailyEvery.MaxLength = 2
        Me.txtDailyEvery.Name = "txtDailyEvery"
        Me.txtDailyEvery.Size = New System.Drawing.Size(33, 20)
        Me.txtDailyEvery.TabIndex = 2
        Me.txtDailyEvery.Text = "1"
        '
        'radDailyWeekday
        '
        Me.radDailyWeekday.AutoSize = True
        Me.radDailyWeekday.Location = New System.Drawing.Point(13, 48)
        Me.radDailyWeekday.Name = "radDailyWeekday"
        Me.radDailyWeekday.Size = New System.Drawing.Size(98, 17)
        Me.radDailyWeekday.TabIndex = 1
        Me.radDailyWeekday.TabStop = True
        Me.radDailyWeekday.Text = "Every weekday"
        Me.radDailyWeekday.UseVisualStyleBackColor = True
        '
        'radDailyEvery
        '
        Me.radDailyEvery.AutoSize = True
        Me.radDailyEvery.Checked = True
        Me.radDailyEvery.Location = New System.Drawing.Point(13, 21)
        Me.radDailyEvery.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.radDailyEvery.Name = "radDailyEvery"
        Me.radDailyEvery.Size = New System.Drawing.Size(52, 17)
        Me.radDailyEvery.TabIndex = 0
        Me.radDailyEvery.TabStop = True
        Me.radDailyEvery.Text = "Every"
        Me.radDailyEvery.UseVisualStyleBackColor = True
        '
        'grpMonthly
        '
        Me.grpMonthly.Controls.Add(Me.txtMonthlyThe)
        Me.grpMonthly.Controls.Add(Me.lblMonthlyThe2)
        Me.grpMonthly.Controls.Add(Me.lblMonthlyThe1)
        Me.grpMonthly.Controls.Add(Me.cmdMonthlyThe2)
        Me.grpMonthly.Controls.Add(Me.cmbMonthlyThe1)
        Me.grpMonthly.Controls.Add(Me.lblDayMonthly2)
        Me.grpMonthly.Controls.Add(Me.txtMonthlyDay2)
        Me.grpMonthly.Controls.Add(Me.lblMonthlyDay1)
        Me.grpMonthly.Controls.Add(Me.txtMonthlyDay1)
        Me.grpMonthly.Controls.Add(Me.radMonthlyThe)
        Me.grpMonthly.Controls.Add(Me.radMonthlyDay)
        Me.grpMonthly.Location = New System.Drawing.Point(115, 0)
        Me.grpMonthly.Name = "grpMonthly"
        Me.grpMonthly.Size = New System.Drawing.Size(379, 136)
        Me.grpMonthly.TabIndex = 6
        Me.grpMonthly.TabStop = False
        '
        'txtMonthlyThe
        '
        Me.txtMonthlyThe.Location = New System.Drawing.Point(286, 47)
        Me.txtMonthlyThe.MaxLength = 2
        Me.txtMonthlyThe.Name = "txtMonthlyThe"
        Me.txtMonthlyThe.Size = New System.Drawing.Size(33, 20)
        Me.txtMonthlyThe.TabIndex = 10
        Me.txtMonthlyThe.Text = "1"
        '
        'lblMonthlyThe2
        '
        Me.lblMonthlyThe2.AutoSize = True
        Me.lblMonthlyThe2.Location = New System.Drawing.Point(325, 50)
        Me.lblMonthlyThe2.Name = "lblMonthlyThe2"
        Me.lblMonthlyThe2.Size = New System.Drawing.Size(47, 13)
        Me.lblMonthlyThe2.TabIndex = 9
        Me.lblMonthlyThe2.Text = "month(s)"
        '
        'lblMonthlyThe1
        '
        Me.lblMonthlyThe1.AutoSize = True
        Me.lblMonthlyThe1.Location = New System.Drawing.Point(235, 50)
        Me.lblMonthlyThe1.Name = "lblMonthlyThe1"
        Me.lblMonthlyThe1.Size = New System.Drawing.Size(45, 13)
        Me.lblMonthlyThe1.TabIndex = 8
        Me.lblMonthlyThe1.Text = "of every"
        '
        'cmdMonthlyThe2
        '
        Me.cmdMonthlyThe2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmdMonthlyThe2.FormattingEnabled = True
        Me.cmdMonthlyThe2.Items.AddRange(New Object() {"Day", "Weekday", "Weekendday", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
        Me.cmdMonthlyThe2.Location = New System.Drawing.Point(136, 47)
        Me.cmdMonthlyThe2.Name = "cmdMonthlyThe2"
        Me.cmdMonthlyThe2.Size = New System.Drawing.Size(93, 21)
        Me.cmdMonthlyThe2.TabIndex = 7
        '
        'cmbMonthlyThe1
        '
        Me.cmbMonthlyThe1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMonthlyThe1.FormattingEnabled = True
        Me.cmbMonthlyThe1.Items.AddRange(New Object() {"First", "Second", "Third", "Fourth", "Last"})
        Me.cmbMonthlyThe1.Location = New System.Drawing.Point(63, 47)
        Me.cmbMonthlyThe1.Name = "cmbMonthlyThe1"
        Me.cmbMonthlyThe1.Size = New System.Drawing.Size(67, 21)
        Me.cmbMonthlyThe1.TabIndex = 6
        '
        'lblDayMonthly2
        '
        Me.lblDayMonthly2.AutoSize = True
        Me.lblDayMonthly2.Location = New System.Drawing.Point(188, 23)
        Me.lblDayMonthly2.Name = "lblDayMonthly2"
        Me.lblDayMonthly2.Size = New System.Drawing.Size(47, 13)
        Me.lblDayMonthly2.TabIndex = 5
        Me.lblDayMonthly2.Text = "month(s)"
        '
        'txtMonthlyDay2
        '
        Me.txtMonthlyDay2.Location = New System.Drawing.Point(149, 20)
        Me.txtMonthlyDay2.MaxLength = 2
        Me.txtMonthlyDay2.Name = "txtMonthlyDay2"
        Me.txtMonthlyDay2.Size = New System.Drawing.Size(33, 20)
        Me.txtMonthlyDay2.TabIndex = 4
        Me.txtMonthlyDay2.Text = "1"
        '
        'lblMonthlyDay1
        '
        Me.lblMonthlyDay1.AutoSize = True
        Me.lblMonthlyDay1.Location = New System.Drawing.Point(102, 23)
        Me.lblMonthlyDay1.Name = "lblMonthlyDay1"
        Me.lblMonthlyDay1.Size = New System.Drawing.Size(45, 13)
        Me.lblMonthlyDay1.TabIndex = 3
        Me.lblMonthlyDay1.Text = "of every"
        '
        'txtMonthlyDay1
        '
        Me.txtMonthlyDay1.Location = New System.Drawing.Point(63, 20)
        Me.txtMonthlyDay1.MaxLength = 2
        Me.txtMonthlyDay1.Name = "txtMonthlyDay1"
        Me.txtMonthlyDay1.Size = New System.Drawing.Size(33, 20)
        Me.txtMonthlyDay1.TabIndex = 2
        '
        'radMonthlyThe
        '
        Me.radMonthlyThe.AutoSize = True
        Me.radMonthlyThe.Location = New System.Drawing.Point(13, 48)
        Me.radMonthlyThe.Name = "radMonthlyThe"
        Me.radMonthlyThe.Size = New System.Drawing.Size(44, 17)
        Me.radMonthlyThe.TabIndex = 1
        Me.radMonthlyThe.TabStop = True
        Me.radMonthlyThe.Text = "The"
        Me.radMonthlyThe.UseVisualStyleBackColor = True
        '
        'radMonthlyDay
        '
        Me.radMonthlyDay.AutoSize = True
        Me.radMonthlyDay.Checked = True
        Me.radMonthlyDay.Location = New System.Drawing.Point(13, 21)
        Me.radMonthlyDay.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.radMonthlyDay.Name = "radMonthlyDay"
        Me.radMonthlyDay.Size = New System.Drawing.Size(44, 17)
        Me.radMonthlyDay.TabIndex = 0
        Me.radMonthlyDay.TabStop = True
        Me.radMonthlyDay.Text = "Day"
        Me.radMonthlyDay.UseVisualStyleBackColor = True
        '
        'grpWeekly
        '
        Me.grpWeekly.Controls.Add(Me.chkSaturday)
        Me.grpWeekly.Controls.Add(Me.chkFriday)
        Me.grpWeekly.Controls.Add(Me.chkThursday)
        Me.grpWeekly.Controls.Add(Me.chkWednesday)
        Me.grpWeekly.Controls.Add(Me.chkTuesday)
        Me.grpWeekly.Controls.Add(Me.chkMonday)
        Me.grpWeekly.Controls.Add(Me.chkSunday)
        Me.grpWeekly.Controls.Add(Me.lblWeeklyRecur2)
        Me.grpWeekly.Controls.Add(Me.lblWeeklyRecur1)
        Me.grpWeekly.Controls.Add(Me.txtWeeklyRecur)
        Me.grpWeekly.Location = New System.Drawing.Point(115, 0)
        Me.grpWeekly.Name = "grpWeekly"
        Me.grpWeekly.Size = New System.Drawing.Size(379, 136)
        Me.grpWeekly.TabIndex = 5
        Me.grpWeekly.TabStop = False
        '
        'chkSaturday
        '
        Me.chkSaturday.AutoSize = True
        Me.chkSaturday.Location = New System.Drawing.Point(172, 76)
        Me.chkSaturday.Name = "chkSaturday"
        Me.chkSaturday.Size = New System.Drawing.Size(68, 17)
        Me.chkSaturday.TabIndex = 11
        Me.chkSaturday.Text = "Saturday"
        Me.chkSaturday.UseVisualStyleBackColor = True
        '
        'chkFriday
        '
        Me.chkFriday.AutoSize = True
        Me.chkFriday.Location = New System.Drawing.Point(93, 76)
        Me.chkFriday.Name = "chkFriday"
        Me.chkFriday.Size = New System.Drawing.Size(54, 17)
        Me.chkFriday.TabIndex = 10
        Me.chkFriday.Text = "Friday"
        Me.chkFriday.UseVisualStyleBackColor = True
        '
        'chkThursday
        '
        Me.chkThursday.AutoSize = True
        Me.chkThursday.Location = New System.Drawing.Point(12, 76)
        Me.chkThursday.Name = "chkThursday"
        Me.chkThursday.Size = New System.Drawing.Size(70, 17)
        Me.chkThursday.TabIndex = 9
        Me.chkThursday.Text = "Thursday"
        Me.chkThursday.UseVisualStyleBackColor = True
        '
        'chkWednesday
        '
        Me.chkWednesday.AutoSize = True
        Me.chkWednesday.Location = New System.Drawing.Point(253, 49)
        Me.chkWednesday.Name = "chkWednesday"
        Me.chkWednesday.Size = New System.Drawing.Size(83, 17)
        Me.chkWednesday.TabIndex = 8
        Me.chkWednesday.Text = "Wednesday"
        Me.chkWednesday.UseVisualStyleBackColor = True
        '
        'chkTuesday
        '
        Me.chkTuesday.AutoSize = True
        Me.chkTuesday.Location = New System.Drawing.Point(173, 49)
        Me.chkTuesday.Name = "chkTuesday"
        Me.chkTuesday.Size = New System.Drawing.Size(67, 17)
        Me.chkTuesday.TabIndex = 7
        Me.chkTuesday.Text = "Tuesday"
        Me.chkTuesday.UseVisualStyleBackColor = True
        '
        'chkMonday
        '
        Me.chkMonday.AutoSize = True
        Me.chkMonday.Location = New System.Drawing.Point(93, 49)
        Me.chkMonday.Name = "chkMonday"
        Me.chkMonday.Size = New System.Drawing.Size(64, 17)
        Me.chkMonday.TabIndex = 6
        Me.chkMonday.Text = "Monday"
        Me.chkMonday.UseVisualStyleBackColor = True
        '
        'chkSunday
        '
        Me.chkSunday.AutoSize = True
        Me.chkSunday.Location = New System.Drawing.Point(13, 49)
        Me.chkSunday.Name = "chkSunday"
        Me.chkSunday.Size = New System.Drawing.Size(62, 17)
        Me.chkSunday.TabIndex = 5
        Me.chkSunday.Text = "Sunday"
        Me.chkSunday.UseVisualStyleBackColor = True
        '
        'lblWeeklyRecur2
        '
        Me.lblWeeklyRecur2.AutoSize = True
        Me.lblWeeklyRecur2.Location = New System.Drawing.Point(117, 23)
        Me.lblWeeklyRecur2.Name = "lblWeeklyRecur2"
        Me.lblWeeklyRecur2.Size = New System.Drawing.Size(62, 13)
        Me.lblWeeklyRecur2.TabIndex = 4
        Me.lblWeeklyRecur2.Text = "week(s) on:"
        '
        'lblWeeklyRecur1
        '
        Me.lblWeeklyRecur1.AutoSize = True
        Me.lblWeeklyRecur1.Location = New System.Drawing.Point(10, 23)
        Me.lblWeeklyRecur1.Name = "lblWeeklyRecur1"
        Me.lblWeeklyRecur1.Size = New System.Drawing.Size(65, 13)
        Me.lblWeeklyRecur1.TabIndex = 3
        Me.lblWeeklyRecur1.Text = "Recur every"
        '
        'txtWeeklyRecur
        '
        Me.txtWeeklyRecur.Location = New System.Drawing.Point(78, 20)
        Me.txtWeeklyRecur.MaxLength = 2
        Me.txtWeeklyRecur.Name = "txtWeeklyRecur"
        Me.txtWeeklyRecur.Size = New System.Drawing.Size(33, 20)
        Me.txtWeeklyRecur.TabIndex = 1
        Me.txtWeeklyRecur.Text = "1"
        '
        'grpRange
        '
        Me.grpRange.Controls.Add(Me.lblRange)
        Me.grpRange.Controls.Add(Me.ugridScheduleData)
        Me.grpRange.Controls.Add(Me.radNoEnd)
        Me.grpRange.Controls.Add(Me.datRange)
        Me.grpRange.Location = New System.Drawing.Point(12, 342)
        Me.grpRange.Name = "grpRange"
        Me.grpRange.Size = New System.Drawing.Size(494, 111)
        Me.grpRange.TabIndex = 2
        Me.grpRange.TabStop = False
        Me.grpRange.Text = "Range of recurrence"
        '
        'lblRange
        '
        Me.lblRange.AutoSize = True
        Me.lblRange.Location = New System.Drawing.Point(10, 28)
        Me.lblRange.Margin = New System.Windows.Forms.Padding(3)
        Me.lblRange.Name = "lblRange"
        Me.lblRange.Size = New System.Drawing.Size(32, 13)
        Me.lblRange.TabIndex = 3
        Me.lblRange.Text = "Start:"
        '
        'ugridScheduleData
        '
        Appearance2.BackColor = System.Drawing.Color.White
        Appearance2.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Appearance2.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Me.ugridScheduleData.DisplayLayout.Appearance = Appearance2
        Me.ugridScheduleData.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        Me.ugridScheduleData.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugridScheduleData.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance3.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance3.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance3.BorderColor = System.Drawing.SystemColors.Window
        Me.ugridScheduleData.DisplayLayout.GroupByBox.Appearance = Appearance3
        Appearance4.ForeColor = System.Drawing.Color.White
        Me.ugridScheduleData.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance4
        Me.ugridScheduleData.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugridScheduleData.DisplayLayout.GroupByBox.Hidden = True
        Appearance5.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance5.BackColor2 = System.Drawing.SystemColors.Control
        Appearance5.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance5.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugridScheduleData.DisplayLayout.GroupByBox.PromptAppearance = Appearance5
        Me.ugridScheduleData.DisplayLayout.InterBandSpacing = 3
        Me.ugridScheduleData.DisplayLayout.MaxColScrollRegions = 1
        Me.ugridScheduleData.DisplayLayout.MaxRowScrollRegions = 1
        Appearance6.BackColor = System.Drawing.SystemColors.Window
        Appearance6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugridScheduleData.DisplayLayout.Override.ActiveCellAppearance = Appearance6
        Appearance7.BackColor = System.Drawing.SystemColors.Highlight
        Appearance7.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.ugridScheduleData.DisplayLayout.Override.ActiveRowAppearance = Appearance7
        Me.ugridScheduleData.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
        Me.ugridScheduleData.DisplayLayout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Synchronized
        Me.ugridScheduleData.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.ugridScheduleData.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.ugridScheduleData.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugridScheduleData.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance12.BackColor = System.Drawing.Color.Transparent
        Me.ugridScheduleData.DisplayLayout.Override.CardAreaAppearance = Appearance12
        Appearance13.BorderColor = System.Drawing.Color.Silver
        Appearance13.TextTrimming = Infragistics.Win.TextTrimming.Word
        Me.ugridScheduleData.DisplayLayout.Override.CellAppearance = Appearance13
        Me.ugridScheduleData.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.ugridScheduleData.DisplayLayout.Override.CellPadding = 0
        Me.ugridScheduleData.DisplayLayout.Override.ColumnAutoSizeMode = Infragistics.Win.UltraWinGrid.ColumnAutoSizeMode.AllRowsInBand
        Appearance14.BackColor = System.Drawing.Color.White
        Appearance14.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance14.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance14.BorderColor = System.Drawing.SystemColors.AppWorkspace
        Appearance14.ForeColor = System.Drawing.Color.Gray
        Me.ugridScheduleData.DisplayLayout.Override.GroupByRowAppearance = Appearance14
        Me.ugridScheduleData.DisplayLayout.Override.GroupByRowExpansionStyle = Infragistics.Win.UltraWinGrid.GroupByRowExpansionStyle.ExpansionIndicator
        Me.ugridScheduleData.DisplayLayout.Override.GroupByRowPadding = 2
        Me.ugridScheduleData.DisplayLayout.Override.GroupByRowSpacingAfter = 0
        Me.ugridScheduleData.DisplayLayout.Override.GroupByRowSpacingBefore = 10
        Appearance15.BackColor = System.Drawing.Color.White
        Appearance15.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer), CType(CType(214, Byte), Integer))
        Appearance15.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance15.FontData.BoldAsString = "False"
        Appearance15.FontData.Name = "Arial"
        Appearance15.FontData.SizeInPoints = 8.0!
        Appearance15.ForeColor = System.Drawing.Color.Black
        Appearance15.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.ugridScheduleData.DisplayLayout.Override.HeaderAppearance = Appearance15
        Me.ugridScheduleData.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.ugridScheduleData.DisplayLayout.Override.HeaderPlacement = Infragistics.Win.UltraWinGrid.HeaderPlacement.FixedOnTop
        Me.ugridScheduleData.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance16.BackColor = System.Drawing.SystemColors.Window
        Appearance16.BorderColor = System.Drawing.Color.Silver
        Me.ugridScheduleData.DisplayLayout.Override.RowAppearance = Appearance16
        Appearance19.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(167, Byte), Integer), CType(CType(191, Byte), Integer))
        Appearance19.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(111, Byte), Integer), CType(CType(145, Byte), Integer))
        Appearance19.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.ugridScheduleData.DisplayLayout.Override.RowSelectorAppearance = Appearance19
        Me.ugridScheduleData.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.ugridScheduleData.DisplayLayout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.Fixed
        Appearance22.BackColor = System.Drawing.SystemColors.Highlight
        Appearance22.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance22.ForeColor = System.Drawing.Color.White
        Me.ugridScheduleData.DisplayLayout.Override.SelectedRowAppearance = Appearance22
        Me.ugridScheduleData.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.ugridScheduleData.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.ugridScheduleData.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.ugridScheduleData.DisplayLayout.Override.SummaryDisplayArea = Infragistics.Win.UltraWinGrid.SummaryDisplayAreas.BottomFixed
        Appearance23.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugridScheduleData.DisplayLayout.Override.TemplateAddRowAppearance = Appearance23
        Me.ugridScheduleData.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.ugridScheduleData.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugridScheduleData.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugridScheduleData.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControl
        Me.ugridScheduleData.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        Me.ugridScheduleData.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.ugridScheduleData.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.ugridScheduleData.Location = New System.Drawing.Point(6, 50)
        Me.ugridScheduleData.Name = "ugridScheduleData"
        Me.ugridScheduleData.Size = New System.Drawing.Size(482, 55)
        Me.ugridScheduleData.TabIndex = 9
        Me.ugridScheduleData.Visible = False
        '
        'radNoEnd
        '
        Me.radNoEnd.AutoSize = True
        Me.radNoEnd.Checked = True
        Me.radNoEnd.Location = New System.Drawing.Point(193, 26)
        Me.radNoEnd.Margin = New System.Windows.Forms.Padding(10, 5, 5, 5)
        Me.radNoEnd.Name = "radNoEnd"
        Me.radNoEnd.Size = New System.Drawing.Size(84, 17)
        Me.radNoEnd.TabIndex = 2
        Me.radNoEnd.TabStop = True
        Me.radNoEnd.Text = "No end date"
        Me.radNoEnd.UseVisualStyleBackColor = True
        Me.radNoEnd.Visible = False
        '
        'datRange
        '
        Me.datRange.CustomFormat = ""
        Me.datRange.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.datRange.Location = New System.Drawing.Point(45, 24)
        Me.datRange.Name = "datRange"
        Me.datRange.Size = New System.Drawing.Size(135, 20)
        Me.datRange.TabIndex = 0
        Me.datRange.Value = New Date(2007, 11, 7, 11, 28, 0, 0)
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(123, 481)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(5)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(125, 35)
        Me.cmdSave.TabIndex = 3
        Me.cmdSave.Text = "Save"
        Me.cmdSave.UseVisualStyleBackColor = True
        Me.cmdSave.Visible = False
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(258, 481)
        Me.cmdRemove.Margin = New System.Windows.Forms.Padding(5)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(125, 35)
        Me.cmdRemove.TabIndex = 5
        Me.cmdRemove.Text = "Remove Recurrence"
        Me.cmdRemove.UseVisualStyleBackColor = True
        Me.cmdRemove.Visible = False
        '
        'grdScheduleData
        '
        Me.grdScheduleData.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdScheduleData.Location = New System.Drawing.Point(12, 11)
        Me.grdScheduleData.Name = "grdScheduleData"
        Me.grdScheduleData.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdScheduleData.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdScheduleData.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdScheduleData.Size = New System.Drawing.Size(494, 126)
        Me.grdScheduleData.TabIndex = 2
        '
        'Frm_SwitchSyncRecurrence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 526)
        Me.ControlBox = False
        Me.Controls.Add(Me.grdScheduleData)
        Me.Controls.Add(Me.cmdRemove)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.grpRange)
        Me.Controls.Add(Me.grpAppointment)
        Me.Controls.Add(Me.grpPattern)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_SwitchSyncRecurrence"
        Me.Text = "Switch Recurrence"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.grpAppointment.ResumeLayout(False)
        Me.grpAppointment.PerformLayout()
        Me.grpPattern.ResumeLayout(False)
        Me.grpPattern.PerformLayout()
        Me.grpDaily.ResumeLayout(False)
        Me.grpDaily.PerformLayout()
        Me.grpMonthly.ResumeLayout(False)
        Me.grpMonthly.PerformLayout()
        Me.grpWeekly.ResumeLayout(False)
        Me.grpWeekly.PerformLayout()
        Me.grpRange.ResumeLayout(False)
        Me.grpRange.PerformLayout()
        CType(Me.ugridScheduleData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAppointment As System.Windows.Forms.GroupBox
    Friend WithEvents grpPattern As System.Windows.Forms.GroupBox
    Friend WithEvents grpRange As System.Windows.Forms.GroupBox
    Friend WithEvents datAppointment As System.Windows.Forms.DateTimePicker
    Friend WithEvents grpDaily As System.Windows.Forms.GroupBox
    Friend WithEvents datRange As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents radIntervalMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents radIntervalWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents radIntervalDaily As System.Windows.Forms.RadioButton
    Friend WithEvents radDailyWeekday As System.Windows.Forms.RadioButton
    Friend WithEvents radDailyEvery As System.Windows.Forms.RadioButton
    Friend WithEvents radNoEnd As System.Windows.Forms.RadioButton
    Friend WithEvents lblAppointment As System.Windows.Forms.Label
    Friend WithEvents lblRange As System.Windows.Forms.Label
    Friend WithEvents grpWeekly As System.Windows.Forms.GroupBox
    Friend WithEvents lblWeeklyRecur1 As System.Windows.Forms.Label
    Friend WithEvents txtWeeklyRecur As System.Windows.Forms.TextBox
    Friend WithEvents lblDailyEvery As System.Windows.Forms.Label
    Friend WithEvents txtDailyEvery As System.Windows.Forms.TextBox
    Friend WithEvents lblWeeklyRecur2 As System.Windows.Forms.Label
    Friend WithEvents grpMonthly As System.Windows.Forms.GroupBox
    Friend WithEvents lblMonthlyDay1 As System.Windows.Forms.Label
    Friend WithEvents txtMonthlyDay1 As System.Windows.Forms.TextBox
    Friend WithEvents radMonthlyThe As System.Windows.Forms.RadioButton
    Friend WithEvents radMonthlyDay As System.Windows.Forms.RadioButton
    Friend WithEvents chkSunday As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaturday As System.Windows.Forms.CheckBox
    Friend WithEvents chkFriday As System.Windows.Forms.CheckBox
    Friend WithEvents chkThursday As System.Windows.Forms.CheckBox
    Friend WithEvents chkWednesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkTuesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonday As System.Windows.Forms.CheckBox
    Friend WithEvents txtMonthlyDay2 As System.Windows.Forms.TextBox
    Friend WithEvents lblDayMonthly2 As System.Windows.Forms.Label
    Friend WithEvents txtMonthlyThe As System.Windows.Forms.TextBox
    Friend WithEvents lblMonthlyThe2 As System.Windows.Forms.Label
    Friend WithEvents lblMonthlyThe1 As System.Windows.Forms.Label
    Friend WithEvents cmdMonthlyThe2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbMonthlyThe1 As System.Windows.Forms.ComboBox
    Friend WithEvents ugridScheduleData As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents grdScheduleData As CAIRS.GridControl
End Class
