' Edits the items of one TDM-to-VoIP conversion project in a grid and starts their conversion.
' Loading builds a UGrid formatter for the project record, adds header checkboxes to the four flag
' columns and locks rows that are already converted. Header and cell edits keep one rule:
' Move_Equipment can only be on when Copy_Accounting is on. Every server call puts a named action
' and its keys into a ModelState and passes it to WinController. Members that use m_GridFormatter
' need the form to be loaded first, and the switch, project and association-set Guid properties
' are read whenever a request is filled, so they need values before conversion or number checks
' run.
Imports Infragistics.Win.UltraWinGrid

#Region "Imports"

Imports Infragistics.Win.UltraWinDock
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion

#End Region

Public Class FrmTdmToVoipProjectDetails
    Inherits FrmGenericEditDetails

    ''' <summary>
    ''' Set on the AS5300 path of GetDefaultPasswordFromUserIfNecessary: True when at least one
    ''' selected item will not reuse an existing VoIP number. DoBulkConversion reads it to decide
    ''' whether a password is mandatory and whether to send it.
    ''' </summary>
    Private m_NewBuildPasswordRequired As Boolean = False

#Region "Constructor"

    Public Sub New()
        MyBase.New(New TdmToVoipProject, Nothing, False)

        InitializeComponent()

        amcDetails = amcMain
        InitControls()
    End Sub

#End Region

#Region "On Load"

    ''' <summary>
    ''' The order matters: FormatGrid creates the formatter and binds the grid, and only after that
    ''' do the band columns and rows exist for the header checkboxes and the row locking to walk.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        FormatGrid(detailRecordGuid)
        AddSelectColumnToGridItems()
        MakeConvertedRowsNonEditable()
        searchControl.SendLlkLastSearchBringToFront()
        Return True
    End Function

    Private WithEvents m_GridFormatter As UGrid

    Private Sub FormatGrid(detailRecordGuid As Guid)
        ' Any formatter left from a previous load is discarded before a new one is built for this
        ' record's GUID.
        ObjectHelper.DestroyObject(m_GridFormatter)
        m_GridFormatter = New UGrid(Me.gridConvertingNumbers, "TdmToVoipProjectItems.LIST.GetItemsForBulkProject", detailRecordGuid)
        ' The read-only fields and the search control are given to the formatter before Initialize
        ' is called.
        SetReadOnlyFields()
        m_GridFormatter.SearchControl = Me.searchControl
        m_GridFormatter.Initialize()
    End Sub

    Private Sub AddSelectColumnToGridItems()
        With Me.gridConvertingNumbers.DisplayLayout.Bands(0)
            SetHeaderProps(.Columns("Selected"))
            SetHeaderProps(.Columns("Copy_Facilities"))
            SetHeaderProps(.Columns("Copy_Accounting"))
            SetHeaderProps(.Columns("Move_Equipment"))
        End With
    End Sub

    ''' <summary>
    ''' Synchronization is None, so the header box does not follow the cell values on its own;
    ''' BeforeAllRowsChanged writes the rows itself.
    ''' </summary>
    Private Sub SetHeaderProps(column As UltraGridColumn)
        column.Header.CheckBoxVisibility = Infragistics.Win.UltraWinGrid.HeaderCheckBoxVisibility.Always
        column.Header.CheckBoxSynchronization = Infragistics.Win.UltraWinGrid.HeaderCheckBoxSynchronization.None
    End Sub

    Private Sub SetReadOnlyFields()
        m_GridFormatter.AddReadOnlyField("Old_Number")
        m_GridFormatter.AddReadOnlyField("Conversion_Status")
        m_GridFormatter.AddReadOnlyField("Old_Port")
        m_GridFormatter.AddReadOnlyField("Old_Set_Type")
        m_GridFormatter.AddReadOnlyField("Building_Name")
        m_GridFormatter.AddReadOnlyField("Organization_Name")
        m_GridFormatter.AddReadOnlyField("Convert_To_Existing_VoIP_Number")
    End Sub

#End Region

#Region "Header Check Logic"

    ''' <summary>
    ''' Applies a header checkbox click to the underlying DataTable, but only to rows in the current
    ''' filtered view. Non-cancelable notifications are ignored, so each click is handled once.
    ''' </summary>
    Private Sub BeforeAllRowsChanged(ByVal sender As Object, ByVal e As BeforeHeaderCheckStateChangedEventArgs) Handles gridConvertingNumbers.BeforeHeaderCheckStateChanged
        If Not e.IsCancelable Then Exit Sub

        Dim col As String = e.Column.Key
        Dim wc As BindingSource = CType(m_GridFormatter.BindingSource, BindingSource)
        Dim guidsInView As List(Of Guid) = GetGuidListInCurrentView(wc)
        Dim newValue As CheckState = e.NewCheckState
        SetNewCheckboxValue(wc, col, newValue, guidsInView)
    End Sub

#End Region

#Region "Cell Validation"

    ''' <summary>
    ''' During CellChange, Value still holds the value from before the edit, so True means the box
    ''' is being unchecked. Unchecking Copy_Accounting clears Move_Equipment, and checking
    ''' Move_Equipment is cancelled when Copy_Accounting is off. SetNewCheckboxValue enforces the
    ''' same rule for header clicks.
    ''' </summary>
    Private Sub CheckCopyAccountingAndMoveEquipValues(ByVal sender As Object, ByVal e As CellEventArgs) Handles gridConvertingNumbers.CellChange
        Select Case e.Cell.Column.ToString
            Case "Copy_Accounting"
                If CType(e.Cell.Value, Boolean) Then
                    e.Cell.Row.Cells("Move_Equipment").SetValue(False, False)
                End If
            Case "Move_Equipment"
                If CType(e.Cell.Value, Boolean) Then Exit Sub
                If Not CType(e.Cell.Row.GetCellValue("Copy_Accounting"), Boolean) Then
                    e.Cell.CancelUpdate()
                End If
            Case Else
                Exit Sub
        End Select
    End Sub

    ''' <summary>
    ''' A validated New_Number is checked against the target switch on its own. singleRecordChange
    ''' is True, so matching rows are updated even if they are not selected.
    ''' </summary>
    Public Sub CellValidation(sender As Object, e As CellEventArgs) Handles m_GridFormatter.CellValidation
        Dim tmp As String = e.Cell.Column.ToString
        Select Case tmp
            Case "New_Number"
                Dim newNumberList As New List(Of String)
                newNumberList.Add(e.Cell.Value.ToString)
                RefreshExistingCheckboxForListedItems(newNumberList, True)
        End Select

    End Sub

#End Region

#Region "Convert Checked Items"

    Friend Sub RunConversion()
        Dim lst As List(Of View.TdmToVoipProjectItemsAllData.DTOBasic) = GetCurrentListOfCheckedItems()
        If lst.Count > 0 Then
            DoBulkConversion(lst)
        Else
            MessageBox.Show("You must select at least 1 record to convert.")
        End If
    End Sub

    Private Function GetCurrentListOfCheckedItems() As List(Of View.TdmToVoipProjectItemsAllData.DTOBasic)
        Dim lst As New List(Of View.TdmToVoipProjectItemsAllData.DTOBasic)
        Dim itemSelectedForConversion As Boolean
        For i As Integer = 0 To Me.gridConvertingNumbers.Rows.Count - 1
            Dim row As UltraGridRow = Me.gridConvertingNumbers.Rows(i)
            ' If the Selected text does not parse, for example an empty value, TryParse leaves the
            ' flag False and the row is skipped.
            Boolean.TryParse(row.Cells(Schema.View.TdmToVoipProjectItemsAllData.Fields.Selected.ToString).Value.ToString, itemSelectedForConversion)
            If itemSelectedForConversion Then
                lst.Add(ConvertGridItemToDto(row))
            End If
        Next
        Return lst
    End Function

    Private Function ConvertGridItemToDto(item As UltraGridRow) As View.TdmToVoipProjectItemsAllData.DTOBasic
        Dim trans As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of View.TdmToVoipProjectItemsAllData.DTOBasic)
        ' Copies the row's underlying DataRow into a DTO through the transfer helper.
        Return trans.TransferFromDataRow(CType(item.ListObject, DataRowView).Row)
    End Function

    Private Sub GridItemDoubleClick(sender As Object, e As DoubleClickRowEventArgs) Handles gridConvertingNumbers.DoubleClickRow
        With CType(e.Row.ListObject, DataRowView).Row
            ' Only the exact Converted status stops a double-click here; ConvertedRow also treats
            ' Converted with Warnings as converted.
            If .Item("Conversion_Status").ToString = Schema.TDMToVoipProjectItems.ConversionProcessingState.Converted.ToString Then Exit Sub
            Dim trans As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of View.TdmToVoipProjectItemsAllData.DTOBasic)
            DoConversionSingleItem(trans.TransferFromDataRow(CType(e.Row.ListObject, DataRowView).Row))
        End With
    End Sub

    ''' <summary>
    ''' Linking the single DTO on the server also sets m_ToSwitchType, which the preview needs to
    ''' pick its form. Only the first pair of the returned dictionary is shown.
    ''' </summary>
    Private Sub DoConversionSingleItem(dtoProjItem As View.TdmToVoipProjectItemsAllData.DTOBasic)
        Dim tmpDto As New List(Of View.TdmToVoipProjectItemsAllData.DTOBasic)
        tmpDto.Add(dtoProjItem)
        Dim singleTransferer As Dictionary(Of Guid, TdmToVoipBase) = LinkTransferObjectsForSingleSync(tmpDto)
        ShowSingleRecordConversionPreview(singleTransferer.First)
    End Sub

    Private Sub DoBulkConversion(conversionList As List(Of View.TdmToVoipProjectItemsAllData.DTOBasic))
        Dim defaultPasssword As String = GetDefaultPasswordFromUserIfNecessary(conversionList)
        ' The returned password is always empty for switches other than AS5300, so an empty value
        ' only stops the run when a password was required.
        If String.IsNullOrEmpty(defaultPasssword) AndAlso m_NewBuildPasswordRequired Then
            MessageBox.Show("You must provide a default password for this switch.")
            Exit Sub
        End If

        ' Anything but OK abandons the run before a request is sent.
        If MessageBox.Show("After clicking 'Ok' you may continue to work.  Please check back later to see the conversion progress.", "Begin Conversion", MessageBoxButtons.OKCancel) <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim ms As New ModelState("TdmToVoipConversionBulk.UPDATE.DoBulkConversion")
        FillModelStateForLinkingTransferObjects(conversionList, ms)
        If m_NewBuildPasswordRequired Then
            ms.HashTable("Password") = defaultPasssword
        End If
        ' The request is sent asynchronously so the form stays usable; ConversionFinished does
        ' nothing with the result.
        WinController.TransferControlAsync(ms, AddressOf ConversionFinished)
    End Sub

    ''' <summary>
    ''' Asks the server for the target switch type and keeps it in m_ToSwitchType. For example, with
    ''' an AS5300 target and three items where one has ConvertToExistingVoIPNumber False, the flag
    ''' becomes True and the password dialog opens. Cancelling the dialog returns an empty string,
    ''' which DoBulkConversion then rejects.
    ''' </summary>
    Private Function GetDefaultPasswordFromUserIfNecessary(conversionList As List(Of View.TdmToVoipProjectItemsAllData.DTOBasic)) As String
        m_ToSwitchType = GetToSwitchType()
        Dim newPassword As String = String.Empty
        If m_ToSwitchType = Unique.DTO.Table.Switch.SwitchType.AS5300 Then
            m_NewBuildPasswordRequired = CheckForNewRecordsInSelectedItemsList(conversionList)
            If m_NewBuildPasswordRequired Then
                If FrmAs5300DefaultPassword.ShowDialog = DialogResult.OK Then
                    newPassword = FrmAs5300DefaultPassword.GetPassword
                End If
            End If
        End If
        Return newPassword
    End Function

    ''' <summary>
    ''' Stops at the first item that needs a new number. An empty list returns False.
    ''' </summary>
    Private Function CheckForNewRecordsInSelectedItemsList(conversionList As List(Of View.TdmToVoipProjectItemsAllData.DTOBasic)) As Boolean
        Dim rVal As Boolean = False
        For index As Integer = 0 To conversionList.Count - 1
            Dim dtoItem As View.TdmToVoipProjectItemsAllData.DTOBasic = conversionList(index)
            If dtoItem.ConvertToExistingVoIPNumber = False Then
                rVal = True
                Exit For
            End If
        Next
        Return rVal
    End Function

    Private Function GetToSwitchType() As Unique.DTO.Table.Switch.SwitchType
        Dim ms As New ModelState("TdmToVoipConversionBulk.LIST.GetVoipSwitchType")
        ms.HashTable("SwitchGUID") = ToSwitchGuid()
        ' This is a synchronous call; the server puts SwitchType into the same hashtable, and the
        ' next line reads it.
        WinController.TransferControl(ms)
        Return DirectCast(ms.HashTable("SwitchType"), Unique.DTO.Table.Switch.SwitchType)
    End Function


#Region "Async Callback"

    Private Sub ConversionFinished(sender As Object, e As ModelState)
    End Sub

#End Region

#Region "Show single Record Conversion Preview"

    ''' <summary>
    ''' Written by GetToSwitchType and LinkTransferObjectsForSingleSync, and read by the preview to
    ''' choose the edit form.
    ''' </summary>
    Private Property m_ToSwitchType As Unique.DTO.Table.Switch.SwitchType

    ''' <summary>
    ''' Unified Communications Manager opens the Cisco phone form with the object cast to
    ''' TdmToCisco, and AS5300 opens the AS5300 form with TdmToAs5300. Any other type shows a
    ''' message and no form.
    ''' </summary>
    Private Sub ShowSingleRecordConversionPreview(transferObj As KeyValuePair(Of Guid, TdmToVoipBase))

        Dim frm As FrmGenericEditMain
        Select Case m_ToSwitchType
            Case Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager
                frm = New FrmCiscoPhoneMain(AddressOf FinishedWithVoIpBuild, 0, AddressOf ExecuteDeleteVoIpRecord)
                frm.TdmToVoipDetails = CType(transferObj.Value, TdmToCisco)
            Case Unique.DTO.Table.Switch.SwitchType.AS5300
                frm = New FrmAS5300Main(AddressOf FinishedWithVoIpBuild, 0, AddressOf ExecuteDeleteVoIpRecord)
                frm.TdmToVoipDetails = CType(transferObj.Value, TdmToAs5300)
            Case Else
                MessageBox.Show("Switch conversion unhandled")
                frm = Nothing
        End Select

        ' BuildVoIPBillingObjects is evaluated first, so billing data is still built when no form
        ' was chosen. A billing failure keeps the form from opening.
        If BuildVoIPBillingObjects(transferObj.Value) AndAlso frm IsNot Nothing Then frm.ShowForm(transferObj.Value.VoipData.ExistingMainGuid)

    End Sub

    ''' <summary>
    ''' A billing exception is stored in BillingErrorMessage, shown to the user and reported as
    ''' False instead of propagating.
    ''' </summary>
    Private Function BuildVoIPBillingObjects(transferer As TdmToVoipBase) As Boolean
        Try
            transferer.BuildVoipBillingDataFromTdmRecord()

        Catch ex As System.Exception
            transferer.BillingErrorMessage = ex.Message
            MessageBox.Show(transferer.BillingErrorMessage)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Passed to the edit forms as their delete callback. Its body is empty, so it returns the
    ''' Boolean default, False.
    ''' </summary>
    Private Function ExecuteDeleteVoIpRecord(ByVal recordGuid As Guid, ByVal ownerForm As System.Windows.Forms.Form, ByVal showWarningMessage As Boolean) As Boolean

    End Function

    Private Sub FinishedWithVoIpBuild()
    End Sub

#End Region

    ''' <summary>
    ''' The server pairs each DTO with a conversion object, keyed by Guid, and reports the target
    ''' switch type in the same call.
    ''' </summary>
    Private Function LinkTransferObjectsForSingleSync(dtoList As List(Of View.TdmToVoipProjectItemsAllData.DTOBasic)) As Dictionary(Of Guid, TdmToVoipBase)
        Dim ms As New ModelState("TdmToVoipConversionBulk.UPDATE.LinkTdmDataWithTransferObjects")
        FillModelStateForLinkingTransferObjects(dtoList, ms)
        WinController.TransferControl(ms)
        m_ToSwitchType = DirectCast(ms.HashTable("SwitchType"), Unique.DTO.Table.Switch.SwitchType)
        Return CType(ms.HashTable("TdmToVoipData"), Dictionary(Of Guid, TdmToVoipBase))
    End Function

    ''' <summary>
    ''' Shared by the bulk and single paths, so both send the same keys.
    ''' </summary>
    Private Sub FillModelStateForLinkingTransferObjects(dtoList As List(Of View.TdmToVoipProjectItemsAllData.DTOBasic), ms As ModelState)
        ms.HashTable("DTOList") = dtoList
        ms.HashTable("ProjectGUID") = ProjectGuid()
        ms.HashTable("ToSwitchGUID") = ToSwitchGuid()
        ms.HashTable("FromSwitchGUID") = FromSwitchGuid()
        ms.HashTable("AssociationSetGuidForNew") = AssociationSetNewGuid()
        ms.HashTable("AssociationSetGuidForExisting") = AssociationSetExistingGuid()
    End Sub

#End Region

#Region "Set New Checkbox Value"

    ''' <summary>
    ''' Returns an empty list when there is no current row. The list is taken from that row's DataView, so it reflects the search
    ''' filter rather than the whole table.
    ''' </summary>
    Private Function GetGuidListInCurrentView(bs As BindingSource) As List(Of Guid)
        ' With no current row the list is empty, so a header click then changes no rows.
        If bs.Current Is Nothing Then Return New List(Of Guid)
        Dim tbl As DataTable = CType(bs.Current, DataRowView).DataView.ToTable()
        Dim lst As New List(Of Guid)
        For Each row As DataRow In tbl.Rows
            lst.Add(GuidHelper.ObjectToGuid(row("GUID")))
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Walks the whole table, not just the view. Converted rows are never changed. Unchecking
    ''' Copy_Accounting clears Move_Equipment before the view check, so rows hidden by the filter
    ''' lose Move_Equipment too. Checking Move_Equipment skips any row without Copy_Accounting.
    ''' </summary>
    Private Sub SetNewCheckboxValue(bs As BindingSource, col As String, newValue As CheckState, guidsInView As List(Of Guid))

        Dim WC As DataTable = CType(bs.DataSource, DataTable)
        For Each row As DataRow In WC.Rows
            If ConvertedRow(row("Conversion_Status")) Then Continue For
            If col = "Copy_Accounting" AndAlso Not CType(newValue, Boolean) Then
                row("Move_Equipment") = False
            ElseIf col = "Move_Equipment" AndAlso CType(newValue, Boolean) AndAlso Not CType(row("Copy_Accounting"), Boolean) Then
                Continue For
            End If
            ' Only rows whose GUID appears in the filtered view take the new value.
            If Not guidsInView.Contains(GuidHelper.ObjectToGuid(row("GUID"))) Then Continue For
            row(col) = newValue
        Next
    End Sub

#End Region

    Private Sub InitControls()
        gridConvertingNumbers.DisplayLayout.GroupByBox.Hidden = True

        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
        searchControl.DisableSearch()
    End Sub

    ''' <summary>
    ''' Stamps the import with this form's record Guid and sends it together with the switch search
    ''' group.
    ''' </summary>
    Friend Sub ImportNumbers(importParameters As ImportNumberParameters, switchSearchGroup As SearchGroup)
        importParameters.ProjectGuid = m_guidDetails
        Dim ms As New ModelState("TdmToVoipProjectItems.INSERT")
        ms.HashTable("SearchController_SearchGroup") = switchSearchGroup
        ms.HashTable("TdmToVoipData") = importParameters
        WinController.TransferControl(ms)
    End Sub

    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            ' GetChanges returns Nothing when there is nothing to report, which counts as no
            ' changes.
            Dim tbl As DataTable = m_GridFormatter.GetChanges
            If tbl Is Nothing Then Return False
            Return tbl.Rows.Count > 0
        End Get
    End Property

    Friend Property ProjectGuid As Guid
    Friend Property ToSwitchGuid As Guid
    Friend Property FromSwitchGuid As Guid
    Friend Property AssociationSetNewGuid As Guid
    Friend Property AssociationSetExistingGuid As Guid

    ''' <summary>
    ''' Only changed rows are sent. If the server adds an ErrorMsg key, the method returns False
    ''' without accepting the changes, so the rows stay dirty for another try.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean

        If Me.HasChanges Then
            Dim dt As DataTable = m_GridFormatter.GetChanges()

            Dim ms As New ModelState("TdmToVoipProjectItems.UPDATE.DoSaveChangedItems")
            ms.HashTable("DataTable") = dt
            WinController.TransferControl(ms)

            If ms.HashTable.ContainsKey("ErrorMsg") Then
                Return False
            End If
            m_GridFormatter.AcceptGridChanges()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Builds each selected row's New_Number as frontDigits followed by the last backDigits
    ''' characters of Old_Number. For example, frontDigits 55, backDigits 4 and Old_Number
    ''' "3125551234" give "551234". A backDigits value larger than the number's length makes
    ''' Substring throw. The new numbers are then checked against the target switch.
    ''' </summary>
    Friend Sub SetNewNumberMaskOnChecked(frontDigits As Integer, backDigits As Integer)

        Dim lst As New List(Of String)
        Dim newNumCol As String = "New_Number"
        For Each row As DataRow In m_GridFormatter.GetUnderlyingDataTable.Rows

            ' Only the exact text "False" counts as unselected.
            If row("Selected").ToString = Boolean.FalseString Then Continue For
            Dim origNum As String = row("Old_Number").ToString
            Dim newNum As String = String.Format("{0}{1}", frontDigits, origNum.Substring(origNum.Length - backDigits, backDigits))
            row(newNumCol) = newNum
            lst.Add(newNum)
        Next
        RefreshExistingCheckboxForListedItems(lst)
    End Sub

    Friend Sub RemovedCheckedItems()
        Dim guids As New List(Of Guid)
        For Each row As DataRow In m_GridFormatter.GetUnderlyingDataTable.Rows
            If DirectCast(row("Selected"), Boolean) Then
                guids.Add(GuidHelper.ObjectToGuid(row("GUID")))
            End If
        Next

        ' The delete request is sent only when at least one row is checked.
        If guids.Count > 0 Then
            Dim ms As New ModelState("TdmToVoipProjectItems.DELETE.RemoveItems")
            ms.HashTable("GUIDList") = guids
            WinController.TransferControl(ms)
        End If
    End Sub

#Region "Grid Rows Not Editable"

    ''' <summary>
    ''' Called on load, so converted rows cannot be edited in the grid.
    ''' </summary>
    Public Sub MakeConvertedRowsNonEditable()
        For Each row As UltraGridRow In gridConvertingNumbers.Rows
            If ConvertedRow(row.GetCellValue("Conversion_Status")) Then
                row.Activation = Activation.NoEdit
            End If
        Next
    End Sub

    Private Function ConvertedRow(rowValue As Object) As Boolean
        Select Case rowValue.ToString
            ' The second status is compared with underscores replaced by spaces, so it matches
            ' "Converted with Warnings".
            Case Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Helpers.ConversionProcessingState.Converted.ToString, Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Helpers.ConversionProcessingState.Converted_with_Warnings.ToString.Replace("_", " ")
                Return True
            Case Else
                Return False
        End Select
    End Function

#End Region

#Region "Refresh Existing Checkbox"

    ''' <summary>
    ''' Gets a list of new numbers(strings) and finds them on the dataset.  Checks ones already on VoIP switch.
    ''' </summary>
    Private Sub RefreshExistingCheckboxForListedItems(ListToChange As List(Of String), Optional singleRecordChange As Boolean = False)

        ' The server reports, for each listed number, whether it already exists on the target
        ' switch.
        Dim ms As New ModelState("TdmToVoipProjectItems.UPDATE.UpdateExistingList")
        ms.HashTable("ListOfSomeType") = ListToChange
        ms.HashTable("SwitchGUID") = ToSwitchGuid
        WinController.TransferControl(ms)

        Dim dt As Dictionary(Of String, Boolean) = CType(ms.HashTable("ExistingData"), Dictionary(Of String, Boolean))
        UpdateSelectedExistingItemsFromDictionary(dt, singleRecordChange)
    End Sub

    ''' <summary>
    ''' Rows are matched by the text of New_Number. Numbers missing from the dictionary leave their
    ''' row untouched. In list mode only selected rows change, while in single-record mode every row
    ''' with that number changes.
    ''' </summary>
    Private Sub UpdateSelectedExistingItemsFromDictionary(existingValueDict As Dictionary(Of String, Boolean), singleRecordChange As Boolean)
        For Each Row As DataRow In m_GridFormatter.GetUnderlyingDataTable.Rows
            'Do not change unselected rows
            If Row("Selected").ToString = Boolean.FalseString Then
                If Not singleRecordChange Then Continue For
            End If

            Dim origNumber As Object = Row("New_Number")
            If existingValueDict.ContainsKey(origNumber.ToString) Then
                Row("Convert_To_Existing_VoIP_Number") = existingValueDict(origNumber.ToString)
            End If
        Next
    End Sub

    Private Sub AfterSearch(ByVal sender As Object, ByVal e As System.EventArgs) Handles searchControl.AfterSearch

    End Sub


    Private Sub gridConvertingNumbers_AfterHeaderCheckStateChanged(sender As Object, e As AfterHeaderCheckStateChangedEventArgs) Handles gridConvertingNumbers.AfterHeaderCheckStateChanged

    End Sub


#End Region
End Class
