' Runs a wizard that archives call records, or restores them from the archive, for a date range
' and a set of call types. Construction requests a new archive history record and fills the call
' type list. Moving to the finish page validates the input, collects the chosen call types,
' fetches the matching record count and builds a summary. Finish first saves the history row,
' which happens only when the count is above zero. If that save does not fail, it sends the
' archive or restore request with the same filters and history GUID, then runs the callback and
' closes.
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Microsoft.SqlServer.MessageBox

Public Class Frm_SettingsArchive
    Public Delegate Sub Callback()
    ''' <summary>
    ''' Optional; run by Call_Back after a successful finish, just before the form closes.
    ''' </summary>
    Private m_callBack As Callback

    ''' <summary>
    ''' GUID read from the history row returned at startup; SaveArchiveRows sends it as
    ''' MediaImpPrjGUID.
    ''' </summary>
    Private m_ArchGuid As Guid
    ''' <summary>
    ''' Carries the DataSet returned by the BEGIN request; SaveNewArchiveHistory later fills that
    ''' same row and sends it back.
    ''' </summary>
    Private m_msArchive As ModelState

    Private m_modState1 As ModelState
    Private m_modState2 As ModelState

    Private hasNewItemsToSave As Boolean
    Private m_SelectedCallTypeArray As New ArrayList
    Private m_userGUID As Guid
    ''' <summary>
    ''' Set by PrepareArchiveRows; it gates the history save and decides the plural in the summary.
    ''' </summary>
    Private m_NumberOfRecords As Integer = 0
    Private m_historySaveFailed As Boolean = False


    Public Structure MappingStr
        Public callsField As String
        Public importField As String
        Public indexField As Integer
    End Structure

    Private MappingArray() As MappingStr

    Public Sub New(ByVal p_callBack As Callback)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        m_callBack = p_callBack
        ' This must be built before InitForm, because InitArchiveHistory transfers it and
        ' GetNewArchiveHistoryGUID reads its result.
        m_msArchive = New ModelState("ArchiveHistory.INSERT.BEGIN")
        m_msArchive.HashTable.Add("UserGUID", m_userGUID)
        InitForm()

    End Sub

    Private Sub InitForm()
        ' Order matters: the GUID lookup reads the DataSet that this transfer puts into
        ' m_msArchive's hash table.
        InitArchiveHistory()
        m_ArchGuid = GetNewArchiveHistoryGUID()
        InitCheckListBox()
    End Sub

    Private Sub Call_Back()
        If m_callBack IsNot Nothing Then
            m_callBack()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the list with the CallType column of each row of the first returned table; if the
    ''' transfer reports failure, the list stays empty.
    ''' </summary>
    Private Sub InitCheckListBox()
        Dim tempArr As New ArrayList
        Dim table As New Common.Schema.UCE_CallTypes
        Dim ms As ModelState
        Dim dataSet As DataSet
        Dim dataTable As DataTable

        ms = New ModelState("UCE_CallTypes.LIST")
        If Not WinController.TransferControl(ms, Me, True) Then
            Return
        End If

        dataSet = CType(ms.HashTable("DataSet"), DataSet)
        dataTable = dataSet.Tables(0)
        For Each row As DataRow In dataTable.Rows
            CheckedListBox1.Items.Add(row.Item(table.Fn(Common.Schema.UCE_CallTypes.Fields.CallType, False)))
        Next
    End Sub

    Private Sub InitArchiveHistory()

        ' Any exception from either call is shown as an error form, and construction carries on.
        Try
            WinController.TransferControl(m_msArchive)
            amcMediaImport.Initialize(m_msArchive, 0, Nothing)
        Catch e As Exception
            DisplayMessage.ShowErrorForm(Me, e, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Needs at least one row in the first table; it takes the GUID column of row 0.
    ''' </summary>
    Private Function GetNewArchiveHistoryGUID() As Guid

        Dim tempDataSet As DataSet
        Dim tempDataTable As DataTable
        Dim table As New Common.Schema.ArchiveHistory
        tempDataSet = m_msArchive.HashTable("DataSet")

        If Not tempDataSet Is Nothing Then
            tempDataTable = tempDataSet.Tables(0)
            Return CType(tempDataTable.Rows(0).Item(table.Fn(Common.Schema.ArchiveHistory.Fields.GUID, False)), Guid)
        End If
    End Function

    ''' <summary>
    ''' The history row is saved first, and a failure there stops the record move, the callback and
    ''' the close.
    ''' </summary>
    Private Sub WizardTemplate1_FinishClick() Handles WizardTemplate1.FinishClick
        m_historySaveFailed = False
        SaveNewArchiveHistory()
        If m_historySaveFailed Then
            Return
        End If
        SaveArchiveRows()
        Call_Back()
    End Sub

    Private Sub WizardTemplate1_CancelClick() Handles WizardTemplate1.CancelClick
        ' A confirmation is asked for only when the flag is set; answering Cancel leaves the
        ' wizard open.
        If Me.hasNewItemsToSave Then
            Dim result As System.Windows.Forms.DialogResult = DisplayMessage.Show("Do you want to cancel the wizard.", "Cancel Add New Project", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If (result = Windows.Forms.DialogResult.OK) Then

                Me.Close()
            ElseIf (result = Windows.Forms.DialogResult.Cancel) Then

            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub WizardTemplate1_OnMoveNext(ByVal NextWizPanel As MivaVik.WizardPage) Handles WizardTemplate1.OnMoveNext
        ' An inverted date range sends the user back to page 0; days are compared and times are
        ' ignored.
        If NextWizPanel Is WizardPageCallType Then
            If DateTimePickerFrom.Value.Date > DateTimePickerTo.Value.Date Then
                WizardTemplate1.GotoPage(0)
                DisplayMessage.ShowMessage("From Date cannot be later than To Date", MsgBoxStyle.OkOnly, Nothing)
            End If
        End If

        If NextWizPanel Is WizardPageFinish Then

            ' Without "All", at least one checked type is needed, otherwise the wizard returns to
            ' page 1. The order below matters: the array feeds the count query, and the count
            ' feeds the summary.
            If CheckBoxAll.Checked = False Then
                If CheckedListBox1.CheckedItems.Count = 0 Then
                    WizardTemplate1.GotoPage(1)
                    DisplayMessage.ShowMessage("At least one call type must be selected", MsgBoxStyle.OkOnly, Nothing)
                Else
                    NextWizPanel.HasPreviousButton = True
                    FillCallTypeArray()
                    PrepareArchiveRows()
                    FillSummary()
                End If
            Else
                NextWizPanel.HasPreviousButton = True
                FillCallTypeArray()
                PrepareArchiveRows()
                FillSummary()
            End If

        End If
    End Sub

    ''' <summary>
    ''' An empty array means "All call types"; otherwise the items are joined, so A and B give "A,
    ''' B".
    ''' </summary>
    Private Function ListCallType() As String
        Dim tempStr As String = ""

        If m_SelectedCallTypeArray.Count = 0 Then
            tempStr = "All call types"
        Else
            For i As Integer = 0 To m_SelectedCallTypeArray.Count - 1
                tempStr = tempStr + m_SelectedCallTypeArray(i).ToString()
                If i < m_SelectedCallTypeArray.Count - 1 Then
                    tempStr = tempStr & ", "
                End If
            Next
        End If
        Return tempStr
    End Function

    Private Function ArchiveOrRestore() As String
        If RadioButtnArchive.Checked Then
            Return "archived."
        Else
            Return "restored."
        End If
    End Function

    Private Sub FillCallTypeArray()
        m_SelectedCallTypeArray.Clear()
        ' When "All" is checked the array stays empty, so the summary and history record show "All
        ' call types".
        If Not CheckBoxAll.Checked Then
            For i As Integer = 0 To CheckedListBox1.CheckedItems.Count - 1
                m_SelectedCallTypeArray.Add(CheckedListBox1.CheckedItems(i))
            Next
        End If
    End Sub
    Private Sub FillSummary()
        Dim tempStr As String = ""
        Dim tempRecordPlural As String = ""
        Dim fromDate As Date

        fromDate = DateTimePickerFrom.Value
        ' Assigning the short date string back to a Date drops the time, leaving midnight of the
        ' From day.
        fromDate = fromDate.ToShortDateString()

        tempStr = "From: " & fromDate.ToString() & "   To: " & GetTheLastTimeOfTheSameDate(DateTimePickerTo.Value)
        tempStr = tempStr & vbCrLf
        tempStr = tempStr & "You chose "
        tempStr = tempStr & ListCallType()
        tempStr = tempStr + vbCrLf
        ' Only counts above one get the "s", so zero reads "0 record".
        If m_NumberOfRecords > 1 Then
            tempRecordPlural = "s"
        End If

        tempStr = tempStr & m_NumberOfRecords & " record" + tempRecordPlural & " to be " & ArchiveOrRestore()

        TextBoxSummary.Text = tempStr
    End Sub


    ''' <summary>
    ''' Returns True only when the lookup's ReturnValue is "OK"; a transfer exception is shown, and
    ''' the ReturnValue check still runs.
    ''' </summary>
    Private Function checkProjectNameUsable(ByVal p_PrjName As String) As Boolean
        Dim ms As New ModelState("ArchiveHistory.SELECT.TestProjectNameExists")
        ms.HashTable.Add("ProjectName", p_PrjName)
        Try
            WinController.TransferControl(ms)
        Catch e As Exception
            DisplayMessage.ShowErrorForm(Me, e, ExceptionMessageBoxSymbol.Error, "")
        End Try

        If ms.HashTable("ReturnValue").ToString.Equals("OK") Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' With a count of zero nothing is written and the failure flag stays False, so Finish still
    ''' calls SaveArchiveRows.
    ''' </summary>
    Private Sub SaveNewArchiveHistory()
        If m_NumberOfRecords > 0 Then
            Dim dataSet As DataSet
            Dim dataTable As DataTable
            Dim table As New Common.Schema.ArchiveHistory
            dataSet = CType(m_msArchive.HashTable("DataSet"), DataSet)
            If dataSet Is Nothing Then
                m_historySaveFailed = True
                DisplayMessage.ShowMessage("The archive history could not be loaded.", MsgBoxStyle.OkOnly, Nothing)
                Return
            End If
            dataTable = dataSet.Tables(0)
            ' Writes into row 0 of the DataSet from the BEGIN request rather than building a new
            ' row.
            With dataTable.Rows(0)
                .Item(table.Fn(Common.Schema.ArchiveHistory.Fields.User_GUID, False)) = m_msArchive.HashTable("UserGUID").ToString
                .Item(table.Fn(Common.Schema.ArchiveHistory.Fields.From_Date, False)) = DateTimePickerFrom.Value.ToShortDateString()
                .Item(table.Fn(Common.Schema.ArchiveHistory.Fields.To_Date, False)) = DateTimePickerTo.Value()
                .Item(table.Fn(Common.Schema.ArchiveHistory.Fields.Number_Of_Records, False)) = m_NumberOfRecords
                .Item(table.Fn(Common.Schema.ArchiveHistory.Fields.Is_Archive, False)) = RadioButtnArchive.Checked
                .Item(table.Fn(Common.Schema.ArchiveHistory.Fields.Archive_Date, False)) = Now()
                .Item(table.Fn(Common.Schema.ArchiveHistory.Fields.Deleted, False)) = False
                .Item(table.Fn(Common.Schema.ArchiveHistory.Fields.Call_Type, False)) = ListCallType()
                ' The initial status written with the new history row.
                .Item(table.Fn(Common.Schema.ArchiveHistory.Fields.Status, False)) = "Processing.."

            End With
            Dim ms As New ModelState("ArchiveHistory.INSERT")
            ms.HashTable.Add("DataSet", dataSet)

            Try
                ' A False result or an exception both set the flag that makes Finish stop.
                If Not WinController.TransferControl(ms) Then m_historySaveFailed = True
            Catch e As Exception
                m_historySaveFailed = True
                DisplayMessage.ShowErrorForm(Me, e, ExceptionMessageBoxSymbol.Error, "")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Archiving counts live call records, and restoring counts archived ones. The upper bound is
    ''' the day after To, so the whole To day is included.
    ''' </summary>
    Public Sub PrepareArchiveRows()
        If RadioButtnArchive.Checked = True Then
            m_modState1 = New ModelState("CallRecord.LIST")
        Else
            m_modState1 = New ModelState("CallRecordArchive.LIST")
        End If
        m_modState1.HashTable.Add("FromDate", DateTimePickerFrom.Value.ToShortDateString())
        m_modState1.HashTable.Add("ToDate", GetDateTimeOfTheNextDate(DateTimePickerTo.Value))
        m_modState1.HashTable.Add("CallTypeArray", m_SelectedCallTypeArray)

        Try
            WinController.TransferControl(m_modState1)
        Catch e As Exception
            DisplayMessage.ShowErrorForm(Me, e, ExceptionMessageBoxSymbol.Error, "")
        End Try
        ' The count is read even after a shown exception; a missing HowMany converts to 0 through
        ' CInt.
        m_NumberOfRecords = CInt(m_modState1.HashTable("HowMany"))

    End Sub

    ''' <summary>
    ''' Uses the same filters as PrepareArchiveRows, so the records moved match the previewed count.
    ''' It also passes the history GUID and that count.
    ''' </summary>
    Public Sub SaveArchiveRows()
        If RadioButtnArchive.Checked = True Then
            m_modState2 = New ModelState("CallRecord.INSERT.Archive")
        Else
            m_modState2 = New ModelState("CallRecord.INSERT.Restore")
        End If

        m_modState2.HashTable.Add("FromDate", DateTimePickerFrom.Value.ToShortDateString())
        m_modState2.HashTable.Add("ToDate", GetDateTimeOfTheNextDate(DateTimePickerTo.Value))
        m_modState2.HashTable.Add("CallTypeArray", m_SelectedCallTypeArray)
        m_modState2.HashTable.Add("MediaImpPrjGUID", m_ArchGuid)
        m_modState2.HashTable.Add("HowMany", m_NumberOfRecords)

        Try
            WinController.TransferControl(m_modState2)
        Catch e As Exception
            DisplayMessage.ShowErrorForm(Me, e, ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub


    ''' <summary>
    ''' Checking "All" clears every item; unchecking it leaves the items alone.
    ''' </summary>
    Private Sub CheckBoxAll_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAll.CheckedChanged
        If CheckBoxAll.Checked Then
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                CheckedListBox1.SetItemChecked(i, False)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Keeps "All" in step after a mouse click: any checked item unchecks it, and none checks it.
    ''' Keyboard toggles do not raise this event.
    ''' </summary>
    Private Sub CheckedListBox1_MouseUp(sender As Object, e As MouseEventArgs) Handles CheckedListBox1.MouseUp
        If CheckedListBox1.CheckedItems.Count > 0 Then
            CheckBoxAll.Checked = False
        Else
            CheckBoxAll.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Gives the day after toDate as a short date string, used as the exclusive upper bound of the
    ''' range.
    ''' </summary>
    Private Function GetDateTimeOfTheNextDate(toDate As Date) As String
        Dim nextDayDate As Date
        nextDayDate = toDate.AddDays(1)
        Return nextDayDate.ToShortDateString
    End Function
    ''' <summary>
    ''' Gives the last tick of toDate's day for display. A To value of 14:30 becomes next midnight
    ''' (time dropped by the string round trip) minus one tick, which is 23:59:59.9999999 on the
    ''' same day.
    ''' </summary>
    Private Function GetTheLastTimeOfTheSameDate(toDate As Date) As String
        Dim nextDayDate As Date
        Dim lastTimeOftheDate As Date

        nextDayDate = toDate.AddDays(1)
        nextDayDate = nextDayDate.ToShortDateString()
        lastTimeOftheDate = nextDayDate.AddTicks(-1)
        ' The long time string drops fractions, so ".999" is put before " PM" only when the time
        ' format has that suffix.
        Return lastTimeOftheDate.ToShortDateString() & Space(1) + lastTimeOftheDate.ToLongTimeString().Replace(" PM", ".999 PM")
    End Function
End Class
