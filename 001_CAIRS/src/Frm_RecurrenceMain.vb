' Edits the recurrence schedule stored for one project: a start hour and start date, an end rule,
' and the details of one daily, weekly, monthly or yearly pattern. The constructor fetches a
' DataSet through WinController using a SELECT request keyed by the project GUID. Load then hosts
' four child forms inside panels and, when a main row exists, PopulateFields copies the stored
' codes into the controls. OK checks the inputs in a fixed order, empties all five tables of
' dsRecurrence, builds one main row and one child row linked by a new GUID, and sends the DataSet
' back in an UPDATE request. The clear button sends a DELETE request with the same DataSet and the
' project GUID.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Microsoft.ExceptionMessageBox

Public Class Frm_RecurrenceMain

    ''' <summary>
    ''' Child forms created along with this form. Load places each one inside its panel.
    ''' PopulateFields, Button_OK_Click and the *TableAddRow methods read and write these forms'
    ''' controls directly, so their control names are shared by both sides.
    ''' </summary>
    Dim frm_daily As New Frm_RecurrenceDaily
    Dim frm_Weekly As New Frm_RecurrenceWeekly
    Dim frm_Monthly As New Frm_RecurrenceMonthly
    Dim frm_Yearly As New Frm_RecurrenceYearly
    ''' <summary>
    ''' Holds the tables returned by the SELECT request, each looked up by the TableName of a schema
    ''' class. The same object is filled in the constructor, emptied and rebuilt on OK, and passed
    ''' to both the UPDATE and DELETE requests.
    ''' </summary>
    Dim dsRecurrence As New DataSet
    ''' <summary>
    ''' Set from the stored main row in Load. Its initial text matches none of the four pattern
    ''' names that PopulateFields tests.
    ''' </summary>
    Dim recurrencePattern As String = "Recurrence Pattern!"
    ''' <summary>
    ''' Project key passed to the constructor. It is the SELECT key, it is written into the rebuilt
    ''' main row, and it is sent with the DELETE request.
    ''' </summary>
    Dim projectGUID As New Guid

    ''' <summary>
    ''' Loads the stored recurrence before the form is shown, so Load can rely on dsRecurrence
    ''' already holding the result.
    ''' </summary>
    Public Sub New(ByVal switchSyncProjectGUID As Guid)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        projectGUID = switchSyncProjectGUID

        Dim dao As ModelState

        ' The request name chooses the operation WinController runs; parameters go in, and results
        ' come back, through the ModelState's HashTable.
        dao = New ModelState("SwitchSyncRecurrenceMain.SELECT")

        ' The project GUID is the only input to the SELECT request.
        dao.HashTable.Add("GUID", switchSyncProjectGUID)

        WinController.TransferControl(dao)

        ' The result is read under the key "DataSet" right after TransferControl returns. Load,
        ' PopulateFields and DeleteAllRows_in_dsRecurrence index tables by name, so every schema
        ' table they use must be present in it.
        dsRecurrence = dao.HashTable("DataSet")

    End Sub

    Private Sub Frm_RecurrenceMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Start-time choices are the hours 0 through 23, stored as text. The saved StartTime is
        ' ComboBox1.Text, and Condition 3 only checks that this text is not empty.
        ComboBox1.Items.Add("0")
        ComboBox1.Items.Add("1")
        ComboBox1.Items.Add("2")
        ComboBox1.Items.Add("3")
        ComboBox1.Items.Add("4")
        ComboBox1.Items.Add("5")
        ComboBox1.Items.Add("6")
        ComboBox1.Items.Add("7")
        ComboBox1.Items.Add("8")
        ComboBox1.Items.Add("9")
        ComboBox1.Items.Add("10")
        ComboBox1.Items.Add("11")
        ComboBox1.Items.Add("12")
        ComboBox1.Items.Add("13")
        ComboBox1.Items.Add("14")
        ComboBox1.Items.Add("15")
        ComboBox1.Items.Add("16")
        ComboBox1.Items.Add("17")
        ComboBox1.Items.Add("18")
        ComboBox1.Items.Add("19")
        ComboBox1.Items.Add("20")
        ComboBox1.Items.Add("21")
        ComboBox1.Items.Add("22")
        ComboBox1.Items.Add("23")

        ' A Form can be added to another control's Controls collection only when TopLevel is
        ' False. Show makes it draw inside the panel. The panel, not the child form, is hidden, so
        ' the radio-button handlers switch panel visibility alone.
        frm_daily.TopLevel = False
        Panel_Daily.Controls.Add(frm_daily)
        frm_daily.Show()
        Panel_Daily.Visible = False


        ' Same hosting steps as the daily form; each of the four child forms sits alone in its own
        ' panel.
        frm_Monthly.TopLevel = False
        Panel_Monthly.Controls.Add(frm_Monthly)
        frm_Monthly.Show()
        Panel_Monthly.Visible = False


        frm_Yearly.TopLevel = False
        Panel_Yearly.Controls.Add(frm_Yearly)
        frm_Yearly.Show()
        Panel_Yearly.Visible = False

        frm_Weekly.TopLevel = False
        Panel_Weekly.Controls.Add(frm_Weekly)
        frm_Weekly.Show()
        Panel_Weekly.Visible = False

        ' srm is used only to supply the main table's name and column names.
        Dim srm As New SwitchSyncRecurrenceMain

        ' With no stored main row, the title says nothing is set and the controls keep their
        ' designer defaults. PopulateFields is skipped because it reads Rows(0) without checking.
        If dsRecurrence.Tables(srm.TableName).Rows.Count < 1 Then
            Me.Text = "DataSync Recurrence: Currently not set to any Recurrence Pattern!"
        Else
            ' Only the first main row is read. Its RecurrencePattern text picks the branch taken
            ' in PopulateFields.
            recurrencePattern = dsRecurrence.Tables(srm.TableName).Rows(0).Item(srm.Fn(SwitchSyncRecurrenceMain.Fields.RecurrencePattern))
            Me.Text = "DataSync Recurrence: Set to '" & recurrencePattern & "' Pattern!"
            PopulateFields()
        End If

    End Sub

    ''' <summary>
    ''' Copies the stored rows into the controls: the main-row fields first, then the radio button,
    ''' visible panel and child-form fields for the pattern named in recurrencePattern. Each child
    ''' table is read at row 0, so the table for the stored pattern must hold a row. Setting Checked
    ''' from code does not raise MouseClick, so each branch sets the panel visibility itself.
    ''' </summary>
    Sub PopulateFields()

        ' Runs first so the start and end fields are filled whichever pattern branch follows,
        ' including when recurrencePattern matches none.
        PopulateRecurrenceMainForm()

        If recurrencePattern = "Daily" Then
            RadioButton1.Checked = True
            Panel_Daily.Visible = True
            Panel_Weekly.Visible = False
            Panel_Monthly.Visible = False
            Panel_Yearly.Visible = False
            Dim sd As New SwitchSyncDaily
            ' Read as a Byte. A value of 0 restores the count option and its NumberOfDays. A value
            ' of 1 checks only the second option, whose row carries no count. Any other value
            ' leaves both daily options unchecked.
            Dim dayOptionVal As Byte = dsRecurrence.Tables(sd.TableName).Rows(0).Item(sd.Fn(SwitchSyncDaily.Fields.DayOption))
            If dayOptionVal = 0 Then
                frm_daily.RadioButton1.Checked = True
                frm_daily.TextBox1.Text = dsRecurrence.Tables(sd.TableName).Rows(0).Item(sd.Fn(SwitchSyncDaily.Fields.NumberOfDays))
            ElseIf dayOptionVal = 1 Then
                frm_daily.RadioButton2.Checked = True
            End If
        ElseIf recurrencePattern = "Weekly" Then
            RadioButton2.Checked = True
            Panel_Daily.Visible = False
            Panel_Weekly.Visible = True
            Panel_Monthly.Visible = False
            Panel_Yearly.Visible = False
            Dim sw As New SwitchSyncWeekly
            ' The week count and seven day flags map one to one onto TextBox1 and CheckBox1
            ' (Sunday) through CheckBox7 (Saturday). WeeklyTableAddRow writes them back with the
            ' same mapping.
            frm_Weekly.TextBox1.Text = dsRecurrence.Tables(sw.TableName).Rows(0).Item(sw.Fn(SwitchSyncWeekly.Fields.NumberOfWeeks))
            frm_Weekly.CheckBox1.Checked = dsRecurrence.Tables(sw.TableName).Rows(0).Item(sw.Fn(SwitchSyncWeekly.Fields.Sunday))
            frm_Weekly.CheckBox2.Checked = dsRecurrence.Tables(sw.TableName).Rows(0).Item(sw.Fn(SwitchSyncWeekly.Fields.Monday))
            frm_Weekly.CheckBox3.Checked = dsRecurrence.Tables(sw.TableName).Rows(0).Item(sw.Fn(SwitchSyncWeekly.Fields.Tuesday))
            frm_Weekly.CheckBox4.Checked = dsRecurrence.Tables(sw.TableName).Rows(0).Item(sw.Fn(SwitchSyncWeekly.Fields.Wednesday))
            frm_Weekly.CheckBox5.Checked = dsRecurrence.Tables(sw.TableName).Rows(0).Item(sw.Fn(SwitchSyncWeekly.Fields.Thursday))
            frm_Weekly.CheckBox6.Checked = dsRecurrence.Tables(sw.TableName).Rows(0).Item(sw.Fn(SwitchSyncWeekly.Fields.Friday))
            frm_Weekly.CheckBox7.Checked = dsRecurrence.Tables(sw.TableName).Rows(0).Item(sw.Fn(SwitchSyncWeekly.Fields.Saturday))
        ElseIf recurrencePattern = "Monthly" Then
            RadioButton3.Checked = True
            Panel_Daily.Visible = False
            Panel_Weekly.Visible = False
            Panel_Monthly.Visible = True
            Panel_Yearly.Visible = False
            Dim sm As New SwitchSyncMonthly
            ' MonthOption 0 restores the day-of-month form, with the day in TextBox1 and the month
            ' interval in TextBox2. A value of 1 restores the nth-weekday form. Other values leave
            ' both monthly options unchecked.
            Dim monthOptionVal As Byte = dsRecurrence.Tables(sm.TableName).Rows(0).Item(sm.Fn(SwitchSyncMonthly.Fields.MonthOption))
            If monthOptionVal = 0 Then
                frm_Monthly.RadioButton1.Checked = True
                frm_Monthly.TextBox1.Text = dsRecurrence.Tables(sm.TableName).Rows(0).Item(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheMonth))
                frm_Monthly.TextBox2.Text = dsRecurrence.Tables(sm.TableName).Rows(0).Item(sm.Fn(SwitchSyncMonthly.Fields.EveryMonthsOnDayOfTheMonth))
            ElseIf monthOptionVal = 1 Then
                frm_Monthly.RadioButton2.Checked = True
                ' The stored code is turned back into an enum member name below, so the combo text
                ' equals the strings MonthlyTableAddRow compares against when saving.
                Dim nthWeekDayByte As Byte = dsRecurrence.Tables(sm.TableName).Rows(0).Item(sm.Fn(SwitchSyncMonthly.Fields.NthWeekDay))
                Dim nthWeekDayVal As String = "nthWeekDay!"
                ' Codes 0 to 4 map to First, Second, Third, Fourth and Last. For example, code 2
                ' becomes "Third". A code outside 0 to 4 leaves the placeholder text from the line
                ' above in the combo.
                Select Case nthWeekDayByte
                    Case 0
                        nthWeekDayVal = SwitchSyncMonthly.NthWeekDay.First.ToString
                    Case 1
                        nthWeekDayVal = SwitchSyncMonthly.NthWeekDay.Second.ToString
                    Case 2
                        nthWeekDayVal = SwitchSyncMonthly.NthWeekDay.Third.ToString
                    Case 3
                        nthWeekDayVal = SwitchSyncMonthly.NthWeekDay.Fourth.ToString
                    Case 4
                        nthWeekDayVal = SwitchSyncMonthly.NthWeekDay.Last.ToString
                End Select

                frm_Monthly.ComboBox1.Text = nthWeekDayVal
                ' Uses the same name-based approach for the day selector, so saving can match the
                ' text back to an enum member.
                Dim dayOfTheWeekByte As Byte = dsRecurrence.Tables(sm.TableName).Rows(0).Item(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheWeek))
                Dim dayOfTheWeekVal As String = "DayOfTheWeek!"

                ' Codes 0 to 6 are the weekdays from Sunday to Saturday, and 7 to 9 are the Day,
                ' WeekDay and WeekendDay members. For example, code 8 shows "WeekDay". Any other
                ' code falls into the empty Case Else and keeps the placeholder.
                Select Case dayOfTheWeekByte
                    Case 0
                        dayOfTheWeekVal = SwitchSyncMonthly.DayOfTheWeek.Sunday.ToString
                    Case 1
                        dayOfTheWeekVal = SwitchSyncMonthly.DayOfTheWeek.Monday.ToString
                    Case 2
                        dayOfTheWeekVal = SwitchSyncMonthly.DayOfTheWeek.Tuesday.ToString
                    Case 3
                        dayOfTheWeekVal = SwitchSyncMonthly.DayOfTheWeek.Wednesday.ToString
                    Case 4
                        dayOfTheWeekVal = SwitchSyncMonthly.DayOfTheWeek.Thursday.ToString
                    Case 5
                        dayOfTheWeekVal = SwitchSyncMonthly.DayOfTheWeek.Friday.ToString
                    Case 6
                        dayOfTheWeekVal = SwitchSyncMonthly.DayOfTheWeek.Saturday.ToString
                    Case 7
                        dayOfTheWeekVal = SwitchSyncMonthly.DayOfTheWeek.Day.ToString
                    Case 8
                        dayOfTheWeekVal = SwitchSyncMonthly.DayOfTheWeek.WeekDay.ToString
                    Case 9
                        dayOfTheWeekVal = SwitchSyncMonthly.DayOfTheWeek.WeekendDay.ToString
                    Case Else
                End Select
                frm_Monthly.ComboBox2.Text = dayOfTheWeekVal
                ' Interval in months for the nth-weekday form. It is stored separately from the
                ' interval of the day-of-month form.
                frm_Monthly.TextBox3.Text = dsRecurrence.Tables(sm.TableName).Rows(0).Item(sm.Fn(SwitchSyncMonthly.Fields.EveryMonthsOnNthDayOfSomeMonth))
            End If
        ElseIf recurrencePattern = "Yearly" Then
            RadioButton4.Checked = True
            Panel_Daily.Visible = False
            Panel_Weekly.Visible = False
            Panel_Monthly.Visible = False
            Panel_Yearly.Visible = True
            Dim sy As New SwitchSyncYearly
            ' YearOption 0 restores a month plus a day of that month. A value of 1 restores an nth
            ' weekday of a chosen month. Other values leave both yearly options unchecked.
            Dim yearlyOptionVal As Byte = dsRecurrence.Tables(sy.TableName).Rows(0).Item(sy.Fn(SwitchSyncYearly.Fields.YearOption))
            If yearlyOptionVal = 0 Then
                frm_Yearly.RadioButton1.Checked = True
                Dim monthOfEveryVal As Byte = dsRecurrence.Tables(sy.TableName).Rows(0).Item(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption))
                Dim monthOfEveryText As String = "MonthOfEveryOption!"

                ' Month codes are zero based, running from 0 for January to 11 for December, so
                ' code 4 shows "May". This differs from DateTime, where May is 5.
                Select Case monthOfEveryVal
                    Case 0
                        monthOfEveryText = SwitchSyncYearly.MonthOfEveryOption.January.ToString
                    Case 1
                        monthOfEveryText = SwitchSyncYearly.MonthOfEveryOption.February.ToString
                    Case 2
                        monthOfEveryText = SwitchSyncYearly.MonthOfEveryOption.March.ToString
                    Case 3
                        monthOfEveryText = SwitchSyncYearly.MonthOfEveryOption.April.ToString
                    Case 4
                        monthOfEveryText = SwitchSyncYearly.MonthOfEveryOption.May.ToString
                    Case 5
                        monthOfEveryText = SwitchSyncYearly.MonthOfEveryOption.June.ToString
                    Case 6
                        monthOfEveryText = SwitchSyncYearly.MonthOfEveryOption.July.ToString
                    Case 7
                        monthOfEveryText = SwitchSyncYearly.MonthOfEveryOption.August.ToString
                    Case 8
                        monthOfEveryText = SwitchSyncYearly.MonthOfEveryOption.September.ToString
                    Case 9
                        monthOfEveryText = SwitchSyncYearly.MonthOfEveryOption.October.ToString
                    Case 10
                        monthOfEveryText = SwitchSyncYearly.MonthOfEveryOption.November.ToString
                    Case 11
                        monthOfEveryText = SwitchSyncYearly.MonthOfEveryOption.December.ToString
                    Case Else
                End Select
                frm_Yearly.ComboBox1.Text = monthOfEveryText
                ' Day of the chosen month, shown as stored. The month-length range check happens
                ' only in Button_OK_Click.
                frm_Yearly.TextBox1.Text = dsRecurrence.Tables(sy.TableName).Rows(0).Item(sy.Fn(SwitchSyncYearly.Fields.DayOfTheMonth))
            ElseIf yearlyOptionVal = 1 Then
                frm_Yearly.RadioButton2.Checked = True

                ' Same five-member ordinal mapping as the monthly form, but through the yearly
                ' schema's own Nth enum.
                Dim nthVal As Byte = dsRecurrence.Tables(sy.TableName).Rows(0).Item(sy.Fn(SwitchSyncYearly.Fields.Nth))
                Dim nthText As String = "Nth!"

                Select Case nthVal
                    Case 0
                        nthText = SwitchSyncYearly.Nth.First.ToString
                    Case 1
                        nthText = SwitchSyncYearly.Nth.Second.ToString
                    Case 2
                        nthText = SwitchSyncYearly.Nth.Third.ToString
                    Case 3
                        nthText = SwitchSyncYearly.Nth.Fourth.ToString
                    Case 4
                        nthText = SwitchSyncYearly.Nth.Last.ToString
                    Case Else
                End Select
                frm_Yearly.ComboBox2.Text = nthText


                ' Same ten-code day mapping as the monthly form, taken from the yearly schema's
                ' DayOfTheWeek enum.
                Dim dayOfTheWeekVal As Byte = dsRecurrence.Tables(sy.TableName).Rows(0).Item(sy.Fn(SwitchSyncYearly.Fields.DayOfTheWeek))
                Dim dayOfTheWeekText As String = "DayOfTheWeek!"

                Select Case dayOfTheWeekVal
                    Case 0
                        dayOfTheWeekText = SwitchSyncYearly.DayOfTheWeek.Sunday.ToString
                    Case 1
                        dayOfTheWeekText = SwitchSyncYearly.DayOfTheWeek.Monday.ToString
                    Case 2
                        dayOfTheWeekText = SwitchSyncYearly.DayOfTheWeek.Tuesday.ToString
                    Case 3
                        dayOfTheWeekText = SwitchSyncYearly.DayOfTheWeek.Wednesday.ToString
                    Case 4
                        dayOfTheWeekText = SwitchSyncYearly.DayOfTheWeek.Thursday.ToString
                    Case 5
                        dayOfTheWeekText = SwitchSyncYearly.DayOfTheWeek.Friday.ToString
                    Case 6
                        dayOfTheWeekText = SwitchSyncYearly.DayOfTheWeek.Saturday.ToString
                    Case 7
                        dayOfTheWeekText = SwitchSyncYearly.DayOfTheWeek.Day.ToString
                    Case 8
                        dayOfTheWeekText = SwitchSyncYearly.DayOfTheWeek.WeekDay.ToString
                    Case 9
                        dayOfTheWeekText = SwitchSyncYearly.DayOfTheWeek.WeekendDay.ToString
                    Case Else
                End Select
                frm_Yearly.ComboBox3.Text = dayOfTheWeekText

                ' Month for the nth-weekday form, using the same zero-based 0 to 11 codes as the
                ' other month selector.
                Dim monthOfNthWeekVal As Byte = dsRecurrence.Tables(sy.TableName).Rows(0).Item(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption))
                Dim monthOfNthWeekText As String = "MonthOfNthWeekDayOption!"

                Select Case monthOfNthWeekVal
                    Case 0
                        monthOfNthWeekText = SwitchSyncYearly.MonthOfNthWeekDayOption.January.ToString
                    Case 1
                        monthOfNthWeekText = SwitchSyncYearly.MonthOfNthWeekDayOption.February.ToString
                    Case 2
                        monthOfNthWeekText = SwitchSyncYearly.MonthOfNthWeekDayOption.March.ToString
                    Case 3
                        monthOfNthWeekText = SwitchSyncYearly.MonthOfNthWeekDayOption.April.ToString
                    Case 4
                        monthOfNthWeekText = SwitchSyncYearly.MonthOfNthWeekDayOption.May.ToString
                    Case 5
                        monthOfNthWeekText = SwitchSyncYearly.MonthOfNthWeekDayOption.June.ToString
                    Case 6
                        monthOfNthWeekText = SwitchSyncYearly.MonthOfNthWeekDayOption.July.ToString
                    Case 7
                        monthOfNthWeekText = SwitchSyncYearly.MonthOfNthWeekDayOption.August.ToString
                    Case 8
                        monthOfNthWeekText = SwitchSyncYearly.MonthOfNthWeekDayOption.September.ToString
                    Case 9
                        monthOfNthWeekText = SwitchSyncYearly.MonthOfNthWeekDayOption.October.ToString
                    Case 10
                        monthOfNthWeekText = SwitchSyncYearly.MonthOfNthWeekDayOption.November.ToString
                    Case 11
                        monthOfNthWeekText = SwitchSyncYearly.MonthOfNthWeekDayOption.December.ToString
                End Select
                frm_Yearly.ComboBox4.Text = monthOfNthWeekText
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the start hour, start date and end rule from main row 0. Both callers reach it only
    ''' after a main row has been found.
    ''' </summary>
    Sub PopulateRecurrenceMainForm()

        Dim srm As New SwitchSyncRecurrenceMain

        ComboBox1.Text = dsRecurrence.Tables(srm.TableName).Rows(0).Item(srm.Fn(SwitchSyncRecurrenceMain.Fields.StartTime))

        ' The stored start date is handed to the picker as text. This matches
        ' RowsToBeUpdated_in_DsRecurrence, which saves the picker's Text.
        DateTimePicker1.Text = dsRecurrence.Tables(srm.TableName).Rows(0).Item(srm.Fn(SwitchSyncRecurrenceMain.Fields.StartDate))

        ' EndDateType 0 means no end, 1 means a count of occurrences, and 2 means an end date.
        ' EndDateValue holds text of either kind, so its meaning depends on this code. Any other
        ' value leaves all three end options unchecked.
        Dim endDateVal As Byte = dsRecurrence.Tables(srm.TableName).Rows(0).Item(srm.Fn(SwitchSyncRecurrenceMain.Fields.EndDateType))
        If endDateVal = 0 Then
            RadioButton5.Checked = True
        ElseIf endDateVal = 1 Then
            RadioButton6.Checked = True
            TextBox1.Text = dsRecurrence.Tables(srm.TableName).Rows(0).Item(srm.Fn(SwitchSyncRecurrenceMain.Fields.EndDateValue))
        ElseIf endDateVal = 2 Then
            RadioButton7.Checked = True
            DateTimePicker2.Text = dsRecurrence.Tables(srm.TableName).Rows(0).Item(srm.Fn(SwitchSyncRecurrenceMain.Fields.EndDateValue))
        End If

    End Sub

    ''' <summary>
    ''' Closes without sending anything, so edits to the controls are dropped and the stored
    ''' recurrence is unchanged.
    ''' </summary>
    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses Integer.TryParse with the default style: optional surrounding spaces and a leading sign
    ''' are allowed, while decimals, group separators and values outside Integer range are rejected.
    ''' For example, "12" and "-3" pass (the callers reject -3 with their "&lt;= 0" checks), while
    ''' "1.5" and "3000000000" fail. When it returns True, Convert.ToInt32 on the same text
    ''' succeeds.
    ''' </summary>
    Private Function IsWholeNumber(ByVal text As String) As Boolean
        Dim parsed As Integer
        Return Integer.TryParse(text, parsed)
    End Function

    ''' <summary>
    ''' Shows only the Daily panel. The three handlers below do the same for their own panel, so
    ''' exactly one detail panel is visible after any of these clicks.
    ''' </summary>
    Private Sub RadioButton1_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RadioButton1.MouseClick
        Panel_Daily.Visible = True
        Panel_Weekly.Visible = False
        Panel_Monthly.Visible = False
        Panel_Yearly.Visible = False
    End Sub

    Private Sub RadioButton2_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RadioButton2.MouseClick
        Panel_Daily.Visible = False
        Panel_Weekly.Visible = True
        Panel_Monthly.Visible = False
        Panel_Yearly.Visible = False
    End Sub

    Private Sub RadioButton3_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RadioButton3.MouseClick
        Panel_Daily.Visible = False
        Panel_Weekly.Visible = False
        Panel_Monthly.Visible = True
        Panel_Yearly.Visible = False
    End Sub
    Private Sub RadioButton4_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles RadioButton4.MouseClick
        Panel_Daily.Visible = False
        Panel_Weekly.Visible = False
        Panel_Monthly.Visible = False
        Panel_Yearly.Visible = True
    End Sub

    ''' <summary>
    ''' Checks the inputs in this order: pattern chosen, end type chosen, start hour, start date,
    ''' end date, occurrence count, then the fields of the chosen pattern. The first failure shows a
    ''' message and returns, leaving dsRecurrence and the store untouched. Only when every check
    ''' passes is the DataSet emptied, rebuilt and sent; the form then closes whether or not the
    ''' save returned an error.
    ''' </summary>
    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click

        'CONDITION 1: MAKE SURE THAT THE RECURRENCE PATTERN OPTION IS ENTERED

        If RadioButton1.Checked = False And RadioButton2.Checked = False And RadioButton3.Checked = False And RadioButton4.Checked = False Then
            DisplayMessage.ShowMessage("Please Enter a Valid Recurrence Pattern!")
            Exit Sub
        End If

        'CONDITION 2: MAKE SURE THAT A VALID END TYPE IS ENTERED FOR THE RECURRENCE PATTERN

        If RadioButton5.Checked = False And RadioButton6.Checked = False And RadioButton7.Checked = False Then
            DisplayMessage.ShowMessage("Please Enter a valid End Type for your Recurrence Pattern!")
            Exit Sub
        End If

        'CONDITION 3: MAKE SURE THAT THE START TIME IS ENTERED PROPERLY 

        If ComboBox1.Text = "" Then
            ' Only an empty start hour is refused; any other typed text is accepted as it is.
            DisplayMessage.ShowMessage("Please Enter a valid Start Time for your Recurrence Pattern!")
            Exit Sub
        End If

        'CONDITION 4: MAKE SURE THAT THE START DATE IS NOT EARLIER THAN TODAY

        If DateTimePicker1.Value.Date < Date.Now.Date Then
            ' Compares date parts only, so a start date of today passes even though its time part
            ' differs from the current time. For example, today's date passes and yesterday's
            ' fails.
            DisplayMessage.Show("Please Enter a Valid Start Date under the Range of Recurrence! Start Date should not be earlier than the current date!")
            Exit Sub
        End If

        'CONDITION 5: MAKE SURE THAT THE END DATE IS NOT EARLIER THAN THE START DATE

        If RadioButton7.Checked = True Then
            ' Applies only when the End-by option is selected. An End-by date equal to the start
            ' date is accepted; only a strictly earlier one fails.
            If DateTimePicker2.Value.Date < DateTimePicker1.Value.Date Then
                DisplayMessage.Show("Please Enter a Valid 'End by' Date under the Range of Recurrence! 'End by' Date should not be earlier than the 'Start' Date!")
                Exit Sub
            End If
        End If


        'CONDITION 6: MAKE SURE THAT THE RECURRENCE OCCURRENCES IS GREATER THAN ZERO IF ENTERED
        If RadioButton6.Checked = True Then
            ' IsWholeNumber screens out text that is not a whole number in Integer range so it is
            ' reported rather than passed to Convert.ToInt32. The count must be at least 1.
            If IsWholeNumber(TextBox1.Text.ToString) Then
                ' Runs only after IsWholeNumber has passed, so the conversion cannot throw. For
                ' example, "0" and "-2" are rejected here and "5" passes.
                If Convert.ToInt32(TextBox1.Text.ToString) <= 0 Then
                    DisplayMessage.Show("Please Enter a Valid Number greater than zero in the Occurences Field!")
                    Exit Sub
                End If
            Else
                DisplayMessage.Show("Please Enter a Valid Number greater than zero in the Occurences Field!")
                Exit Sub
            End If
        End If

        'CONDITION 7 - IF FOR DAILY RADIO BUTTON IS CHECKED

        If RadioButton1.Checked = True Then

            ' One of the two daily options must be checked. Only the count option then requires
            ' TextBox1 to hold a whole number of at least 1.
            If frm_daily.RadioButton1.Checked = False And frm_daily.RadioButton2.Checked = False Then

                DisplayMessage.ShowMessage("Please Enter a Valid Daily Option!")
                Exit Sub

            End If

            If frm_daily.RadioButton1.Checked = True Then

                If IsWholeNumber(frm_daily.TextBox1.Text.ToString) Then

                    If Convert.ToInt32(frm_daily.TextBox1.Text.ToString) <= 0 Then
                        DisplayMessage.Show("Please Enter a Valid Number greater than zero in the Every day(s) Field!")
                        Exit Sub
                    End If

                Else

                    DisplayMessage.Show("Please Enter a Valid Number greater than zero in the Every day(s) Field!")
                    Exit Sub

                End If

            End If

        ElseIf RadioButton2.Checked = True Then

            ' The weekly interval must be a whole number of at least 1, and at least one of the
            ' seven day boxes must be checked.
            If IsWholeNumber(frm_Weekly.TextBox1.Text.ToString) Then

                If Convert.ToInt32(frm_Weekly.TextBox1.Text.ToString) <= 0 Then
                    DisplayMessage.Show("Please Enter a Valid Number greater than zero in the Every week(s) Field!")
                    Exit Sub
                End If

            Else

                DisplayMessage.Show("Please Enter a Valid Number greater than zero in the Every week(s) Field!")
                Exit Sub

            End If

            'CHECK TO SEE IF ANY DAY OF THE WEEK IS CHECKED
            If frm_Weekly.CheckBox1.Checked = False And frm_Weekly.CheckBox2.Checked = False And frm_Weekly.CheckBox3.Checked = False And frm_Weekly.CheckBox4.Checked = False And frm_Weekly.CheckBox5.Checked = False And frm_Weekly.CheckBox6.Checked = False And frm_Weekly.CheckBox7.Checked = False Then
                DisplayMessage.Show("Please make sure atleast one Day of the Week is checked in the Weekly Option!")
                Exit Sub
            End If

        ElseIf RadioButton3.Checked = True Then

            ' One monthly option must be chosen. Each option's fields are checked only when that
            ' option is selected.
            If frm_Monthly.RadioButton1.Checked = False And frm_Monthly.RadioButton2.Checked = False Then

                DisplayMessage.Show("Please Enter a Valid Monthly Pattern!")
                Exit Sub

            End If

            If frm_Monthly.RadioButton1.Checked = True Then

                If IsWholeNumber(frm_Monthly.TextBox1.Text.ToString) Then

                    ' The day of the month must be from 1 to 31. For example, "0" and "32" fail
                    ' and "15" passes.
                    If Convert.ToInt32(frm_Monthly.TextBox1.Text.ToString) <= 0 Or Convert.ToInt32(frm_Monthly.TextBox1.Text.ToString) >= 32 Then
                        DisplayMessage.Show("Please Enter a Valid Number in the Day Field!")
                        Exit Sub
                    End If

                    ' Days 29, 30 and 31 do not exist in every month, so the user is asked to
                    ' confirm. The same text is converted three times here; IsWholeNumber has
                    ' already made each conversion safe.
                    If Convert.ToInt32(frm_Monthly.TextBox1.Text.ToString) = 29 Or Convert.ToInt32(frm_Monthly.TextBox1.Text.ToString) = 30 Or Convert.ToInt32(frm_Monthly.TextBox1.Text.ToString) = 31 Then
                        Dim val = DisplayMessage.ShowMessage("Some months have fewer than " & frm_Monthly.TextBox1.Text.ToString & " days. For these months, the occurrence will fall on the last day of the month.", CType(MsgBoxStyle.OkCancel + MsgBoxStyle.Critical + MsgBoxStyle.Question, MsgBoxStyle), "DataSync Recurrence")
                        ' 2 is the MsgBoxResult value for Cancel. Cancel stops the save before any
                        ' row is removed; OK carries on with the remaining checks.
                        If val = 2 Then
                            Exit Sub
                        End If
                    End If

                Else

                    DisplayMessage.Show("Please Enter a Valid Number in the Day Field!")
                    Exit Sub

                End If

                ' The month interval of the day-of-month form must be a whole number of at least
                ' 1.
                If IsWholeNumber(frm_Monthly.TextBox2.Text.ToString) Then

                    If Convert.ToInt32(frm_Monthly.TextBox2.Text.ToString) <= 0 Then
                        DisplayMessage.Show("Please Enter a Valid Number greater than zero in the 'Months(s)' Field!")
                        Exit Sub
                    End If

                Else

                    DisplayMessage.Show("Please Enter a Valid Number greater than zero in the 'Months(s)' Field!")
                    Exit Sub

                End If

            End If

            If frm_Monthly.RadioButton2.Checked = True Then


                ' Both list boxes only need to be non-empty here. MonthlyTableAddRow then matches
                ' their text against enum names, and a value that matches none leaves that column
                ' as Rows.Add created it.
                If frm_Monthly.ComboBox1.Text = "" Or frm_Monthly.ComboBox2.Text = "" Then
                    DisplayMessage.ShowMessage("Please fill the list boxes for your Monthly Option Recurrence Pattern!")
                    Exit Sub
                End If

                ' The month interval of the nth-weekday form has the same at-least-1 rule as
                ' TextBox2.
                If IsWholeNumber(frm_Monthly.TextBox3.Text.ToString) Then

                    If Convert.ToInt32(frm_Monthly.TextBox3.Text.ToString) <= 0 Then
                        DisplayMessage.Show("Please Enter a Valid Number greater than zero in the 'Months(s)' Field!")
                        Exit Sub
                    End If

                Else

                    DisplayMessage.Show("Please Enter a Valid Number greater than zero in the 'Months(s)' Field!")
                    Exit Sub

                End If

            End If

            'CHECKING CONDITIONS FOR PATTERN OF YEARLY RADIO OPTION
        ElseIf RadioButton4.Checked = True Then

            ' One yearly option must be chosen. Each option's fields are checked only when that
            ' option is selected.
            If frm_Yearly.RadioButton1.Checked = False And frm_Yearly.RadioButton2.Checked = False Then

                DisplayMessage.Show("Please Enter a Valid Yearly Pattern!")
                Exit Sub

            End If

            If frm_Yearly.RadioButton1.Checked = True Then

                If frm_Yearly.ComboBox1.Text = "" Then
                    DisplayMessage.ShowMessage("Please fill the Month list box for your Yearly Option Recurrence Pattern!")
                    Exit Sub
                End If

                ' The day range depends on the month name in ComboBox1. Text matching none of the
                ' twelve names reaches no range check, although the number must still be whole.
                If IsWholeNumber(frm_Yearly.TextBox1.Text.ToString) Then 'CHECK THE DAY AGAINST THE SELECTED MONTH

                    Dim selected_Month As String = frm_Yearly.ComboBox1.Text.ToString

                    Select Case selected_Month

                        ' For 31-day months the day must be from 1 to 31.
                        Case "January", "March", "May", "July", "August", "October", "December"
                            If Convert.ToInt32(frm_Yearly.TextBox1.Text) <= 0 Or Convert.ToInt32(frm_Yearly.TextBox1.Text) >= 32 Then
                                DisplayMessage.Show("Please Enter a Valid Number in the Day Field for the Month!")
                                Exit Sub
                            End If

                        ' For 30-day months the day must be from 1 to 30, so "31" with "April"
                        ' fails.
                        Case "April", "June", "September", "November"
                            If Convert.ToInt32(frm_Yearly.TextBox1.Text) <= 0 Or Convert.ToInt32(frm_Yearly.TextBox1.Text) >= 31 Then
                                DisplayMessage.Show("Please Enter a Valid Number in the Day Field for the Month!")
                                Exit Sub
                            End If

                        Case "February"
                            ' For February the day must be from 1 to 28, since ">= 29" fails. For
                            ' example, "28" passes and "29" is refused.
                            If Convert.ToInt32(frm_Yearly.TextBox1.Text) <= 0 Or Convert.ToInt32(frm_Yearly.TextBox1.Text) >= 29 Then
                                DisplayMessage.Show("Please Enter a Valid Number in the Day Field for the Month!")
                                Exit Sub
                            End If

                    End Select
                Else

                    DisplayMessage.Show("Please Enter a Valid Number in the Day Field for the Month!")
                    Exit Sub

                End If

            End If

            If frm_Yearly.RadioButton2.Checked = True Then

                ' All three yearly list boxes must be non-empty. Their text is matched to enum
                ' names only when the row is built.
                If frm_Yearly.ComboBox2.Text = "" Or frm_Yearly.ComboBox3.Text = "" Or frm_Yearly.ComboBox4.Text = "" Then
                    DisplayMessage.ShowMessage("Please fill the list boxes for your Yearly Option Recurrence Pattern!")
                    Exit Sub
                End If

            End If

        End If

        ' Must run before the rebuild so that each table ends up holding only the rows built from
        ' the current controls. PopulateFields and later loads read row 0 of each table.
        DeleteAllRows_in_dsRecurrence()

        ' Adds the fresh main row and the child row for the chosen pattern into the tables that
        ' were just emptied.
        RowsToBeUpdated_in_DsRecurrence()


        ' The UPDATE request receives the rebuilt DataSet. Its outcome is read back from the
        ' "ErrorMsg" entry.
        Dim dao As New ModelState("SwitchSyncRecurrenceMain.UPDATE")

        'PASSING DATASET

        dao.HashTable.Add("DataSet", dsRecurrence)

        WinController.TransferControl(dao)

        Dim errorMsg As String = StringManip.ObjectToCStr(dao.HashTable("ErrorMsg"))
        ' Empty text counts as success; any other text is shown to the user as the error.
        If errorMsg = "" Then
            DisplayMessage.ShowMessage("Your Recurrence Pattern was saved successfully!")
        Else
            DisplayMessage.ShowMessage(errorMsg)
        End If

        ' Runs after both outcomes, so a failed save still closes the form once its message has
        ' been shown.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Empties each of the five tables by removing the row at index 0 as many times as the table
    ''' held rows at the start. After each removal the remaining rows move down, so index 0 always
    ''' exists; for example, 3 rows means three removals and an empty table. RemoveAt takes rows out
    ''' of the collection instead of marking them deleted.
    ''' </summary>
    Sub DeleteAllRows_in_dsRecurrence()

        Dim srm As New SwitchSyncRecurrenceMain
        Dim recurrenceMain_RowCount As Integer = dsRecurrence.Tables(srm.TableName).Rows.Count

        If recurrenceMain_RowCount > 0 Then
            ' The count is taken before the loop. Reading Rows.Count on each pass instead would
            ' change as rows are removed.
            For k = 1 To recurrenceMain_RowCount
                dsRecurrence.Tables(srm.TableName).Rows.RemoveAt(0)
            Next
        End If


        Dim sd As New SwitchSyncDaily
        Dim daily_RowCount As Integer = dsRecurrence.Tables(sd.TableName).Rows.Count

        If daily_RowCount > 0 Then
            For k = 1 To daily_RowCount
                dsRecurrence.Tables(sd.TableName).Rows.RemoveAt(0)
            Next
        End If

        Dim sw As New SwitchSyncWeekly
        Dim weekly_RowCount As Integer = dsRecurrence.Tables(sw.TableName).Rows.Count

        If weekly_RowCount > 0 Then
            For k = 1 To weekly_RowCount
                dsRecurrence.Tables(sw.TableName).Rows.RemoveAt(0)
            Next
        End If

        Dim sm As New SwitchSyncMonthly
        Dim monthly_RowCount As Integer = dsRecurrence.Tables(sm.TableName).Rows.Count

        If monthly_RowCount > 0 Then
            For k = 1 To monthly_RowCount
                dsRecurrence.Tables(sm.TableName).Rows.RemoveAt(0)
            Next
        End If

        Dim sy As New SwitchSyncYearly
        Dim yearly_RowCount As Integer = dsRecurrence.Tables(sy.TableName).Rows.Count

        If yearly_RowCount > 0 Then
            For k = 1 To yearly_RowCount
                dsRecurrence.Tables(sy.TableName).Rows.RemoveAt(0)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Builds the main row and the one child row for the checked pattern. Each child row receives
    ''' the main row's new GUID in RequestMainGUID, which links the two. New GUIDs are generated on
    ''' every save, so the rebuilt rows never reuse earlier keys.
    ''' </summary>
    Sub RowsToBeUpdated_in_DsRecurrence()

        Dim sm As New SwitchSyncRecurrenceMain


        ' Rows.Add() with no values creates and appends an empty row. Columns not assigned below
        ' keep what the table gives a new row.
        Dim smRow As DataRow = dsRecurrence.Tables(sm.TableName).Rows.Add()

        '''''''''''''''''''' TABLE 1 DATA TRANSFER START ''''''''''''''''''''''''''''

        Dim recurrenceMainGUID As New Guid

        ' Generated once and shared: it is written here and passed to whichever *TableAddRow
        ' method runs below.
        recurrenceMainGUID = Guid.NewGuid()

        smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.GUID)) = recurrenceMainGUID

        smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.StartTime)) = ComboBox1.Text

        ' The start date is saved as the picker's displayed text, in the picker's own format.
        ' PopulateRecurrenceMainForm reads it back the same way.
        smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.StartDate)) = DateTimePicker1.Text

        ' Exactly one end option is checked at this point, because Condition 2 guarantees one.
        ' With no end date, EndDateValue is DBNull; with a count, it holds the TextBox1 text; with
        ' an End-by date, it holds DateTimePicker2.Text.
        If RadioButton5.Checked = True Then
            smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.EndDateType)) = SwitchSyncRecurrenceMain.EndDateType.NoEndDate
            smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.EndDateValue)) = DBNull.Value
        ElseIf RadioButton6.Checked = True Then
            smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.EndDateType)) = SwitchSyncRecurrenceMain.EndDateType.EndAfterOccurrences
            smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.EndDateValue)) = TextBox1.Text
        ElseIf RadioButton7.Checked = True Then
            smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.EndDateType)) = SwitchSyncRecurrenceMain.EndDateType.EndByDate
            smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.EndDateValue)) = DateTimePicker2.Text
        End If

        ' The project GUID is written by column position 6 rather than through Fn, so this line
        ' depends on the column order of the main table.
        smRow(6) = projectGUID

        '''''''''''''''''''' TABLE 1 DATA TRANSFER END ''''''''''''''''''''''''''''

        If RadioButton1.Checked Then

            ' The pattern strings written here ("Daily", "Weekly", "Monthly", "Yearly") are the
            ' same strings PopulateFields compares on load, so the two must stay the same.
            smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.RecurrencePattern)) = "Daily"

            DailyTableAddRow(recurrenceMainGUID)

        ElseIf RadioButton2.Checked Then

            smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.RecurrencePattern)) = "Weekly"

            WeeklyTableAddRow(recurrenceMainGUID)

        ElseIf RadioButton3.Checked Then

            smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.RecurrencePattern)) = "Monthly"

            MonthlyTableAddRow(recurrenceMainGUID)

        ElseIf RadioButton4.Checked Then

            smRow(sm.Fn(SwitchSyncRecurrenceMain.Fields.RecurrencePattern)) = "Yearly"

            YearlyTableAddRow(recurrenceMainGUID)

        End If

    End Sub

    ''' <summary>
    ''' Adds the daily child row. The count option stores TextBox1's text in NumberOfDays and the
    ''' other option stores DBNull, matching the two branches PopulateFields restores.
    ''' </summary>
    Sub DailyTableAddRow(ByVal recurrenceMainGUID As Guid)

        Dim sd As New SwitchSyncDaily
        Dim sdRow As DataRow = dsRecurrence.Tables(sd.TableName).Rows.Add()

        '''''''''''''''''''' TABLE 2 DATA TRANSFER START ''''''''''''''''''''''''''''

        sdRow(sd.Fn(SwitchSyncDaily.Fields.GUID)) = Guid.NewGuid()

        ' Links the row to the main row built in RowsToBeUpdated_in_DsRecurrence.
        sdRow(sd.Fn(SwitchSyncDaily.Fields.RequestMainGUID)) = recurrenceMainGUID

        If frm_daily.RadioButton1.Checked Then
            sdRow(sd.Fn(SwitchSyncDaily.Fields.DayOption)) = SwitchSyncDaily.DayOption.EveryX_Days
            sdRow(sd.Fn(SwitchSyncDaily.Fields.NumberOfDays)) = frm_daily.TextBox1.Text
        ElseIf frm_daily.RadioButton2.Checked Then
            sdRow(sd.Fn(SwitchSyncDaily.Fields.DayOption)) = SwitchSyncDaily.DayOption.EveryWeekDay
            sdRow(sd.Fn(SwitchSyncDaily.Fields.NumberOfDays)) = DBNull.Value
        End If


        '''''''''''''''''''' TABLE 2 DATA TRANSFER END ''''''''''''''''''''''''''''

    End Sub

    ''' <summary>
    ''' Adds the weekly child row: the week count as text, plus one Boolean per day from CheckBox1
    ''' (Sunday) through CheckBox7 (Saturday).
    ''' </summary>
    Sub WeeklyTableAddRow(ByVal recurrenceMainGUID As Guid)

        Dim sw As New SwitchSyncWeekly
        Dim swRow As DataRow = dsRecurrence.Tables(sw.TableName).Rows.Add()

        '''''''''''''''''''' TABLE 2 DATA TRANSFER START ''''''''''''''''''''''''''''


        swRow(sw.Fn(SwitchSyncWeekly.Fields.GUID)) = Guid.NewGuid()

        swRow(sw.Fn(SwitchSyncWeekly.Fields.RequestMainGUID)) = recurrenceMainGUID

        swRow(sw.Fn(SwitchSyncWeekly.Fields.NumberOfWeeks)) = frm_Weekly.TextBox1.Text

        swRow(sw.Fn(SwitchSyncWeekly.Fields.Sunday)) = frm_Weekly.CheckBox1.Checked

        swRow(sw.Fn(SwitchSyncWeekly.Fields.Monday)) = frm_Weekly.CheckBox2.Checked

        swRow(sw.Fn(SwitchSyncWeekly.Fields.Tuesday)) = frm_Weekly.CheckBox3.Checked

        swRow(sw.Fn(SwitchSyncWeekly.Fields.Wednesday)) = frm_Weekly.CheckBox4.Checked

        swRow(sw.Fn(SwitchSyncWeekly.Fields.Thursday)) = frm_Weekly.CheckBox5.Checked

        swRow(sw.Fn(SwitchSyncWeekly.Fields.Friday)) = frm_Weekly.CheckBox6.Checked

        swRow(sw.Fn(SwitchSyncWeekly.Fields.Saturday)) = frm_Weekly.CheckBox7.Checked

        '''''''''''''''''''' TABLE 2 DATA TRANSFER END ''''''''''''''''''''''''''''

    End Sub

    ''' <summary>
    ''' Adds the monthly child row. Numbers are converted with Convert.ToInt32, which cannot fail
    ''' here because Button_OK_Click checked the same text with IsWholeNumber. The columns of the
    ''' unused option are set to DBNull, so the row carries only one option's values.
    ''' </summary>
    Sub MonthlyTableAddRow(ByVal recurrenceMainGUID As Guid)

        Dim sm As New SwitchSyncMonthly
        Dim smRow As DataRow = dsRecurrence.Tables(sm.TableName).Rows.Add()

        '''''''''''''''''''' TABLE 2 DATA TRANSFER START ''''''''''''''''''''''''''''

        smRow(sm.Fn(SwitchSyncMonthly.Fields.GUID)) = Guid.NewGuid()

        smRow(sm.Fn(SwitchSyncMonthly.Fields.RequestMainGUID)) = recurrenceMainGUID

        If frm_Monthly.RadioButton1.Checked Then

            smRow(sm.Fn(SwitchSyncMonthly.Fields.MonthOption)) = SwitchSyncMonthly.MonthOption.DayOfMonths
            smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheMonth)) = Convert.ToInt32(frm_Monthly.TextBox1.Text)
            smRow(sm.Fn(SwitchSyncMonthly.Fields.EveryMonthsOnDayOfTheMonth)) = Convert.ToInt32(frm_Monthly.TextBox2.Text)
            smRow(sm.Fn(SwitchSyncMonthly.Fields.NthWeekDay)) = DBNull.Value
            smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheWeek)) = DBNull.Value
            smRow(sm.Fn(SwitchSyncMonthly.Fields.EveryMonthsOnNthDayOfSomeMonth)) = DBNull.Value

        ElseIf frm_Monthly.RadioButton2.Checked Then

            smRow(sm.Fn(SwitchSyncMonthly.Fields.MonthOption)) = SwitchSyncMonthly.MonthOption.NthWeekDay
            smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheMonth)) = DBNull.Value
            smRow(sm.Fn(SwitchSyncMonthly.Fields.EveryMonthsOnDayOfTheMonth)) = DBNull.Value

            ' Maps the combo text back to an enum member by comparing with each member's name; for
            ' example, "Last" stores NthWeekDay.Last. Text matching no name leaves the column as
            ' Rows.Add created it.
            If frm_Monthly.ComboBox1.Text = SwitchSyncMonthly.NthWeekDay.First.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.NthWeekDay)) = SwitchSyncMonthly.NthWeekDay.First
            ElseIf frm_Monthly.ComboBox1.Text = SwitchSyncMonthly.NthWeekDay.Second.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.NthWeekDay)) = SwitchSyncMonthly.NthWeekDay.Second
            ElseIf frm_Monthly.ComboBox1.Text = SwitchSyncMonthly.NthWeekDay.Third.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.NthWeekDay)) = SwitchSyncMonthly.NthWeekDay.Third
            ElseIf frm_Monthly.ComboBox1.Text = SwitchSyncMonthly.NthWeekDay.Fourth.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.NthWeekDay)) = SwitchSyncMonthly.NthWeekDay.Fourth
            ElseIf frm_Monthly.ComboBox1.Text = SwitchSyncMonthly.NthWeekDay.Last.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.NthWeekDay)) = SwitchSyncMonthly.NthWeekDay.Last
            End If

            ' Ten-way match of the same kind for the day selector, covering Sunday through
            ' Saturday and the Day, WeekDay and WeekendDay members.
            If frm_Monthly.ComboBox2.Text = SwitchSyncMonthly.DayOfTheWeek.Sunday.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheWeek)) = SwitchSyncMonthly.DayOfTheWeek.Sunday
            ElseIf frm_Monthly.ComboBox2.Text = SwitchSyncMonthly.DayOfTheWeek.Monday.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheWeek)) = SwitchSyncMonthly.DayOfTheWeek.Monday
            ElseIf frm_Monthly.ComboBox2.Text = SwitchSyncMonthly.DayOfTheWeek.Tuesday.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheWeek)) = SwitchSyncMonthly.DayOfTheWeek.Tuesday
            ElseIf frm_Monthly.ComboBox2.Text = SwitchSyncMonthly.DayOfTheWeek.Wednesday.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheWeek)) = SwitchSyncMonthly.DayOfTheWeek.Wednesday
            ElseIf frm_Monthly.ComboBox2.Text = SwitchSyncMonthly.DayOfTheWeek.Thursday.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheWeek)) = SwitchSyncMonthly.DayOfTheWeek.Thursday
            ElseIf frm_Monthly.ComboBox2.Text = SwitchSyncMonthly.DayOfTheWeek.Friday.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheWeek)) = SwitchSyncMonthly.DayOfTheWeek.Friday
            ElseIf frm_Monthly.ComboBox2.Text = SwitchSyncMonthly.DayOfTheWeek.Saturday.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheWeek)) = SwitchSyncMonthly.DayOfTheWeek.Saturday
            ElseIf frm_Monthly.ComboBox2.Text = SwitchSyncMonthly.DayOfTheWeek.Day.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheWeek)) = SwitchSyncMonthly.DayOfTheWeek.Day
            ElseIf frm_Monthly.ComboBox2.Text = SwitchSyncMonthly.DayOfTheWeek.WeekDay.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheWeek)) = SwitchSyncMonthly.DayOfTheWeek.WeekDay
            ElseIf frm_Monthly.ComboBox2.Text = SwitchSyncMonthly.DayOfTheWeek.WeekendDay.ToString Then
                smRow(sm.Fn(SwitchSyncMonthly.Fields.DayOfTheWeek)) = SwitchSyncMonthly.DayOfTheWeek.WeekendDay
            End If

            ' The nth-weekday month interval, checked as whole and at least 1 in Button_OK_Click.
            smRow(sm.Fn(SwitchSyncMonthly.Fields.EveryMonthsOnNthDayOfSomeMonth)) = Convert.ToInt32(frm_Monthly.TextBox3.Text)


        End If

        '''''''''''''''''''' TABLE 2 DATA TRANSFER END ''''''''''''''''''''''''''''

    End Sub

    ''' <summary>
    ''' Adds the yearly child row. Each option fills its own columns and sets the other option's
    ''' columns to DBNull, and each list box's text is matched back to an enum member by name.
    ''' </summary>
    Sub YearlyTableAddRow(ByVal recurrenceMainGUID As Guid)

        Dim sy As New SwitchSyncYearly
        Dim syRow As DataRow = dsRecurrence.Tables(sy.TableName).Rows.Add


        '''''''''''''''''''' TABLE 2 DATA TRANSFER START ''''''''''''''''''''''''''''
        syRow(sy.Fn(SwitchSyncYearly.Fields.GUID)) = Guid.NewGuid()

        syRow(sy.Fn(SwitchSyncYearly.Fields.RequestMainGUID)) = recurrenceMainGUID

        If frm_Yearly.RadioButton1.Checked Then

            syRow(sy.Fn(SwitchSyncYearly.Fields.YearOption)) = SwitchSyncYearly.YearOption.MonthOfEvery

            ' Month name to enum member, for example "March" to MonthOfEveryOption.March. Text
            ' matching none of the names leaves the column unassigned.
            If frm_Yearly.ComboBox1.Text = SwitchSyncYearly.MonthOfEveryOption.January.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = SwitchSyncYearly.MonthOfEveryOption.January
            ElseIf frm_Yearly.ComboBox1.Text = SwitchSyncYearly.MonthOfEveryOption.February.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = SwitchSyncYearly.MonthOfEveryOption.February
            ElseIf frm_Yearly.ComboBox1.Text = SwitchSyncYearly.MonthOfEveryOption.March.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = SwitchSyncYearly.MonthOfEveryOption.March
            ElseIf frm_Yearly.ComboBox1.Text = SwitchSyncYearly.MonthOfEveryOption.April.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = SwitchSyncYearly.MonthOfEveryOption.April
            ElseIf frm_Yearly.ComboBox1.Text = SwitchSyncYearly.MonthOfEveryOption.May.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = SwitchSyncYearly.MonthOfEveryOption.May
            ElseIf frm_Yearly.ComboBox1.Text = SwitchSyncYearly.MonthOfEveryOption.June.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = SwitchSyncYearly.MonthOfEveryOption.June
            ElseIf frm_Yearly.ComboBox1.Text = SwitchSyncYearly.MonthOfEveryOption.July.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = SwitchSyncYearly.MonthOfEveryOption.July
            ElseIf frm_Yearly.ComboBox1.Text = SwitchSyncYearly.MonthOfEveryOption.August.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = SwitchSyncYearly.MonthOfEveryOption.August
            ElseIf frm_Yearly.ComboBox1.Text = SwitchSyncYearly.MonthOfEveryOption.September.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = SwitchSyncYearly.MonthOfEveryOption.September
            ElseIf frm_Yearly.ComboBox1.Text = SwitchSyncYearly.MonthOfEveryOption.October.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = SwitchSyncYearly.MonthOfEveryOption.October
            ElseIf frm_Yearly.ComboBox1.Text = SwitchSyncYearly.MonthOfEveryOption.November.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = SwitchSyncYearly.MonthOfEveryOption.November
            ElseIf frm_Yearly.ComboBox1.Text = SwitchSyncYearly.MonthOfEveryOption.December.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = SwitchSyncYearly.MonthOfEveryOption.December
            End If

            ' The day was range-checked against the chosen month in Button_OK_Click before this
            ' conversion runs.
            syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheMonth)) = Convert.ToInt32(frm_Yearly.TextBox1.Text.ToString)

            syRow(sy.Fn(SwitchSyncYearly.Fields.Nth)) = DBNull.Value

            syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheWeek)) = DBNull.Value

            syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = DBNull.Value


        ElseIf frm_Yearly.RadioButton2.Checked Then

            ' For the nth-weekday form the month and day-of-month columns are set to DBNull, and
            ' the three list boxes below supply the ordinal, the day and the month.
            syRow(sy.Fn(SwitchSyncYearly.Fields.YearOption)) = SwitchSyncYearly.YearOption.NthDayOfMonthOfNthWeekDay

            syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfEveryOption)) = DBNull.Value

            syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheMonth)) = DBNull.Value

            If frm_Yearly.ComboBox2.Text = SwitchSyncYearly.Nth.First.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.Nth)) = SwitchSyncYearly.Nth.First
            ElseIf frm_Yearly.ComboBox2.Text = SwitchSyncYearly.Nth.Second.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.Nth)) = SwitchSyncYearly.Nth.Second
            ElseIf frm_Yearly.ComboBox2.Text = SwitchSyncYearly.Nth.Third.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.Nth)) = SwitchSyncYearly.Nth.Third
            ElseIf frm_Yearly.ComboBox2.Text = SwitchSyncYearly.Nth.Fourth.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.Nth)) = SwitchSyncYearly.Nth.Fourth
            ElseIf frm_Yearly.ComboBox2.Text = SwitchSyncYearly.Nth.Last.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.Nth)) = SwitchSyncYearly.Nth.Last
            End If

            If frm_Yearly.ComboBox3.Text = SwitchSyncYearly.DayOfTheWeek.Sunday.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheWeek)) = SwitchSyncYearly.DayOfTheWeek.Sunday
            ElseIf frm_Yearly.ComboBox3.Text = SwitchSyncYearly.DayOfTheWeek.Monday.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheWeek)) = SwitchSyncYearly.DayOfTheWeek.Monday
            ElseIf frm_Yearly.ComboBox3.Text = SwitchSyncYearly.DayOfTheWeek.Tuesday.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheWeek)) = SwitchSyncYearly.DayOfTheWeek.Tuesday
            ElseIf frm_Yearly.ComboBox3.Text = SwitchSyncYearly.DayOfTheWeek.Wednesday.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheWeek)) = SwitchSyncYearly.DayOfTheWeek.Wednesday
            ElseIf frm_Yearly.ComboBox3.Text = SwitchSyncYearly.DayOfTheWeek.Thursday.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheWeek)) = SwitchSyncYearly.DayOfTheWeek.Thursday
            ElseIf frm_Yearly.ComboBox3.Text = SwitchSyncYearly.DayOfTheWeek.Friday.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheWeek)) = SwitchSyncYearly.DayOfTheWeek.Friday
            ElseIf frm_Yearly.ComboBox3.Text = SwitchSyncYearly.DayOfTheWeek.Saturday.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheWeek)) = SwitchSyncYearly.DayOfTheWeek.Saturday
            ElseIf frm_Yearly.ComboBox3.Text = SwitchSyncYearly.DayOfTheWeek.Day.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheWeek)) = SwitchSyncYearly.DayOfTheWeek.Day
            ElseIf frm_Yearly.ComboBox3.Text = SwitchSyncYearly.DayOfTheWeek.WeekDay.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheWeek)) = SwitchSyncYearly.DayOfTheWeek.WeekDay
            ElseIf frm_Yearly.ComboBox3.Text = SwitchSyncYearly.DayOfTheWeek.WeekendDay.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.DayOfTheWeek)) = SwitchSyncYearly.DayOfTheWeek.WeekendDay
            End If

            If frm_Yearly.ComboBox4.Text = SwitchSyncYearly.MonthOfNthWeekDayOption.January.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = SwitchSyncYearly.MonthOfNthWeekDayOption.January
            ElseIf frm_Yearly.ComboBox4.Text = SwitchSyncYearly.MonthOfNthWeekDayOption.February.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = SwitchSyncYearly.MonthOfNthWeekDayOption.February
            ElseIf frm_Yearly.ComboBox4.Text = SwitchSyncYearly.MonthOfNthWeekDayOption.March.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = SwitchSyncYearly.MonthOfNthWeekDayOption.March
            ElseIf frm_Yearly.ComboBox4.Text = SwitchSyncYearly.MonthOfNthWeekDayOption.April.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = SwitchSyncYearly.MonthOfNthWeekDayOption.April
            ElseIf frm_Yearly.ComboBox4.Text = SwitchSyncYearly.MonthOfNthWeekDayOption.May.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = SwitchSyncYearly.MonthOfNthWeekDayOption.May
            ElseIf frm_Yearly.ComboBox4.Text = SwitchSyncYearly.MonthOfNthWeekDayOption.June.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = SwitchSyncYearly.MonthOfNthWeekDayOption.June
            ElseIf frm_Yearly.ComboBox4.Text = SwitchSyncYearly.MonthOfNthWeekDayOption.July.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = SwitchSyncYearly.MonthOfNthWeekDayOption.July
            ElseIf frm_Yearly.ComboBox4.Text = SwitchSyncYearly.MonthOfNthWeekDayOption.August.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = SwitchSyncYearly.MonthOfNthWeekDayOption.August
            ElseIf frm_Yearly.ComboBox4.Text = SwitchSyncYearly.MonthOfNthWeekDayOption.September.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = SwitchSyncYearly.MonthOfNthWeekDayOption.September
            ElseIf frm_Yearly.ComboBox4.Text = SwitchSyncYearly.MonthOfNthWeekDayOption.October.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = SwitchSyncYearly.MonthOfNthWeekDayOption.October
            ElseIf frm_Yearly.ComboBox4.Text = SwitchSyncYearly.MonthOfNthWeekDayOption.November.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = SwitchSyncYearly.MonthOfNthWeekDayOption.November
            ElseIf frm_Yearly.ComboBox4.Text = SwitchSyncYearly.MonthOfNthWeekDayOption.December.ToString Then
                syRow(sy.Fn(SwitchSyncYearly.Fields.MonthOfNthWeekDayOption)) = SwitchSyncYearly.MonthOfNthWeekDayOption.December
            End If

        End If

        '''''''''''''''''''' TABLE 2 DATA TRANSFER END ''''''''''''''''''''''''''''

    End Sub


    ''' <summary>
    ''' Sends a DELETE request carrying both the loaded DataSet and the project GUID, reports the
    ''' returned ErrorMsg the same way the save does, then closes. It does not change the controls
    ''' or empty dsRecurrence.
    ''' </summary>
    Private Sub txtClearPattern_Click(sender As Object, e As EventArgs) Handles txtClearPattern.Click

        Dim mstGDI As New ModelState("SwitchSyncRecurrenceMain.DELETE")

        mstGDI.HashTable("DataSet") = dsRecurrence

        mstGDI.HashTable("GUID") = projectGUID

        WinController.TransferControl(mstGDI)

        ' Empty text counts as success; any other text is shown to the user, and the form closes
        ' in either case.
        Dim errorMsg As String = StringManip.ObjectToCStr(mstGDI.HashTable("ErrorMsg"))
        If errorMsg = "" Then
            DisplayMessage.ShowMessage("Your Recurrence Pattern was deleted successfully!")
        Else
            DisplayMessage.ShowMessage(errorMsg)
        End If

        Me.Close()

    End Sub
End Class
