' Turns stored work order records into rows of the work order detail display, and opens component
' editors from the display grids. addDisplayRecord picks the source table for a record type, calls
' AddExtraColumnsIfMissing to put the action caption and date on its first row, then calls
' AddRowToDisplayData to copy one row into the matching table of the display dataset. While
' copying, GUID values bound for string columns are replaced with their text from dropdown tables
' held in that same display dataset. Set device records may first be rebuilt through a server
' request and reordered by button number, so that the row for a given button can be picked. The
' click handlers open a component's editor only when its type is active, the work order exists and
' is open, and the row is not deleted.
Imports Unique.Utilities
Imports Unique
Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.WPF
Imports Unique.CAIRS.WPF.eForms
Imports Unique.CAIRS.WPF.eForms.CustomControl
Imports Unique.CAIRS.Core.Business
Imports System.Windows
Imports Unique.CAIRS.ClientFacade

Partial Public Class frm_WorkOrderDetail
    Inherits FrmGenericEditDetails

#Region "Component Handlers"

    ''' <summary>
    ''' Copies one stored record of the given type into the display dataset. It returns False only
    ''' when the source table has no rows and skipMsgBox is set. When skipMsgBox is False, an empty
    ''' table shows a message and the method still returns True, as it does for an unknown type.
    ''' Most branches read Rows on the named table directly, so the dataset is expected to contain
    ''' that table.
    ''' </summary>
    Private Function addDisplayRecord(ByVal p_dsDisplayData As System.Data.DataSet, ByVal p_recDataSet As System.Data.DataSet, ByVal recType As String, ByVal p_actionKey As String, ByVal p_actionDate As DateTime, ByVal buttonNumber As Byte, ByVal skipMsgBox As Boolean) As Boolean
        ' Each known branch replaces this table. It stays empty only for an unknown type, or in
        ' the SetDevices branch when none of its source tables exist, which sends that branch to
        ' the message path.
        Dim recTable As New DataTable

        Select Case recType
            Case "AuthCodes"
                recTable = p_recDataSet.Tables(Schema.AuthorizationCode.TblName)
                If recTable.Rows.Count > 0 Then
                    AddExtraColumnsIfMissing(recTable, p_actionKey, p_actionDate)
                    Me.AddRowToDisplayData(p_dsDisplayData, Schema.AuthorizationCode.TblName, recTable)
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for authorization codes, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case "General"
                recTable = p_recDataSet.Tables("GeneralTaskMain")
                If recTable.Rows.Count > 0 Then
                    AddExtraColumnsIfMissing(recTable, p_actionKey, p_actionDate)
                    Me.AddRowToDisplayData(p_dsDisplayData, "GeneralTaskMain", recTable)
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for General Tasks, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case "Subscribers"
                recTable = p_recDataSet.Tables("SubscriberBillingAccountView")
                If recTable.Rows.Count > 0 Then
                    AddExtraColumnsIfMissing(recTable, p_actionKey, p_actionDate)
                    Me.AddRowToDisplayData(p_dsDisplayData, "SubscriberBillingAccountView", recTable)
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for subscriber, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case "Hardware"
                recTable = p_recDataSet.Tables("HardwareSimpleList")
                If recTable.Rows.Count > 0 Then
                    AddExtraColumnsIfMissing(recTable, p_actionKey, p_actionDate)
                    Me.AddRowToDisplayData(p_dsDisplayData, "HardwareSimpleList", recTable)
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for Hardware, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case "StandardSetDevice"
                recTable = p_recDataSet.Tables("StandardSetDevice")
                If recTable.Rows.Count > 0 Then
                    AddExtraColumnsIfMissing(recTable, p_actionKey, p_actionDate)
                    Me.AddRowToDisplayData(p_dsDisplayData, "StandardSetDevice", recTable)
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for Standard Set Device, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case "BulkImportProject"
                recTable = p_recDataSet.Tables("BulkImportProject")
                If recTable.Rows.Count > 0 Then
                    AddExtraColumnsIfMissing(recTable, p_actionKey, p_actionDate)
                    Me.AddRowToDisplayData(p_dsDisplayData, "BulkImportProject", recTable)
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for Bulk Import Project, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case "LandRadios"
                recTable = p_recDataSet.Tables("LandRadioSimpleList")

                ' Tables(name) returns Nothing when the dataset lacks that table, so rows stored
                ' under LandRadio are used instead. The row still goes to the display table named
                ' LandRadioSimpleList, or to the first display table if that name is absent.
                If recTable Is Nothing Then recTable = p_recDataSet.Tables("LandRadio") 'For Historical WO 

                If recTable.Rows.Count > 0 Then
                    AddExtraColumnsIfMissing(recTable, p_actionKey, p_actionDate)
                    Me.AddRowToDisplayData(p_dsDisplayData, "LandRadioSimpleList", recTable)
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for land radio, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case "AS5300Sets"
                recTable = p_recDataSet.Tables("AS5300MenuList")

                ' Same fallback as for land radios: AS5300Phone rows are used when AS5300MenuList
                ' is absent, but they are still added under the AS5300MenuList name.
                If recTable Is Nothing Then recTable = p_recDataSet.Tables("AS5300Phone") 'For Historical WO 

                If recTable.Rows.Count > 0 Then
                    AddExtraColumnsIfMissing(recTable, p_actionKey, p_actionDate)
                    Me.AddRowToDisplayData(p_dsDisplayData, "AS5300MenuList", recTable)
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for AS5300 set, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case "CiscoSets"
                recTable = p_recDataSet.Tables("CiscoMenuList")

                ' CiscoPhone rows are used when CiscoMenuList is absent and are added under the
                ' CiscoMenuList name.
                If recTable Is Nothing Then recTable = p_recDataSet.Tables("CiscoPhone") 'For Historical WO 

                If recTable.Rows.Count > 0 Then
                    AddExtraColumnsIfMissing(recTable, p_actionKey, p_actionDate)
                    Me.AddRowToDisplayData(p_dsDisplayData, "CiscoMenuList", recTable)
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for Cisco set, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case "Circuits"
                recTable = p_recDataSet.Tables("Circuit")
                If recTable.Rows.Count > 0 Then
                    AddExtraColumnsIfMissing(recTable, p_actionKey, p_actionDate)
                    Me.AddRowToDisplayData(p_dsDisplayData, "Circuit", recTable)
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for circuit, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case "CellPhones"
                Dim display = New Display.Keys.CellPhone.DisplayWorkOrderSelect
                ' The view name from the display key both reads the stored data and picks the
                ' target display table.
                recTable = p_recDataSet.Tables(display.SchemaRef.ViewName)
                If recTable Is Nothing Then recTable = p_recDataSet.Tables("CellPhoneMain") ' treat the legacy data
                ' Unlike most branches, this one tests for a missing table before reading its
                ' rows, so a dataset holding neither name falls to the message path.
                If Not recTable Is Nothing AndAlso ADOMod.IsDataTableWithRows(recTable) Then
                    AddExtraColumnsIfMissing(recTable, p_actionKey, p_actionDate)
                    Me.AddRowToDisplayData(p_dsDisplayData, display.SchemaRef.ViewName, recTable)
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for cell phone, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case "BillingAccounts"
                recTable = p_recDataSet.Tables(Schema.BillingAccount.TblName)
                If recTable.Rows.Count > 0 Then
                    AddExtraColumnsIfMissing(recTable, p_actionKey, p_actionDate)
                    Me.AddRowToDisplayData(p_dsDisplayData, Schema.BillingAccount.TblName, recTable)
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for account, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case "SetDevices"
                ' Sources are tried in this order. The first two are used as stored, while SetMain
                ' and ConfiguredSetDevice tables are turned into a set management list through a
                ' server request keyed on the GUID of their first row.
                If p_recDataSet.Tables.Contains("SetManagementList") Then
                    recTable = p_recDataSet.Tables("SetManagementList")
                ElseIf p_recDataSet.Tables.Contains("SetManagement") Then
                    recTable = p_recDataSet.Tables("SetManagement")
                ElseIf p_recDataSet.Tables.Contains("SetMain") Then 'work order history
                    recTable = GetSetManagementListFromSetTable(p_recDataSet.Tables("SetMain"))
                ElseIf p_recDataSet.Tables.Contains("ConfiguredSetDevice") Then      'mobility work orders history
                    recTable = GetSetManagementListFromSetTable(p_recDataSet.Tables("ConfiguredSetDevice"))
                End If

                Dim sortedTable As New DataTable()
                ' recTable can be Nothing here when GetSetManagementListFromSetTable finds no list
                ' rows.
                If recTable IsNot Nothing AndAlso recTable.Rows.Count > 0 Then
                    Dim dsView = New System.Data.DataView(recTable)
                    ' Sorting by Ordinal0 first matters for duplicates. SortOnButtonNumber keeps
                    ' only the first row it meets for each button number, so among rows sharing a
                    ' button the one with the lowest Ordinal0 survives. Without that column the
                    ' view keeps the stored order.
                    Dim sortColumn = Schema.View.SetManagementList.Fields.Ordinal0.ToString()
                    If recTable.Columns.Contains(sortColumn) Then dsView.Sort = sortColumn

                    Dim resultSet As New DataTable()
                    resultSet = dsView.ToTable

                    ' Example: rows with button numbers 3, 1, 3 come out as two rows ordered 1, 3.
                    ' The action columns are then stamped on the row with the lowest button
                    ' number.
                    sortedTable = SortOnButtonNumber(resultSet)
                    AddExtraColumnsIfMissing(sortedTable, p_actionKey, p_actionDate)
                    ' buttonNumber makes AddRowToDisplayData copy the row for that button rather
                    ' than the first row. A value of 0 keeps the first row.
                    Me.AddRowToDisplayData(p_dsDisplayData, "SetManagementList", sortedTable, buttonNumber)

                    ' These intermediate tables can be released because AddRowToDisplayData has
                    ' already copied their values into a new row of the display table.
                    dsView.Dispose()
                    resultSet.Dispose()
                    sortedTable.Dispose()
                Else
                    If skipMsgBox Then Return False
                    DisplayMessage.ShowMessage("Can not load all data for configured set, stored data may have been deleted", MsgBoxStyle.OkOnly, Nothing)
                End If
            Case Else
                ' Debug.Assert only acts in debug builds. Elsewhere an unknown type falls through
                ' and returns True without adding a row.
                Debug.Assert(False)
        End Select
        ' Releases the source table once its row has been copied, including tables that belong to
        ' p_recDataSet.
        If recTable IsNot Nothing Then recTable.Dispose()
        Return True
    End Function

    ''' <summary>
    ''' Returns a copy holding one row per button number in ascending order. SortedDictionary orders
    ''' the keys, and a later row whose button number was already seen is dropped.
    ''' </summary>
    Private Function SortOnButtonNumber(ByVal dt As DataTable) As DataTable
        Dim unsortedRows As New SortedDictionary(Of Integer, DataRow)

        Dim setMngt As New Schema.View.SetManagement
        For Each drRow As DataRow In dt.Rows
            ' CInt throws on DBNull, so every row must carry a Button_Number.
            Dim i As Integer = CInt(drRow(setMngt.Fn(Schema.View.SetManagement.Fields.Button_Number, False))) ' ButtonNumber
            If Not unsortedRows.ContainsKey(i) Then unsortedRows.Add(i, drRow)
        Next

        Dim sorteddt As New DataTable
        ' Clone gives the same columns with no rows, and ImportRow copies each kept row's values
        ' into it, so the input table is left unchanged.
        sorteddt = dt.Clone
        For Each drRow2 As DataRow In unsortedRows.Values
            sorteddt.ImportRow(drRow2)
        Next

        Return sorteddt
    End Function

    ''' <summary>
    ''' Rebuilds a set management list for a set stored in a history table. Only the GUID of the
    ''' first row is used. It is placed in a model state for the GetSetManagementList action, and
    ''' the result dataset is read back from the same hash table. Returns the first result table
    ''' when it has rows, otherwise Nothing. An empty input is returned as is, which the caller
    ''' treats as no data.
    ''' </summary>
    Private Function GetSetManagementListFromSetTable(ByVal p_SetMainTbl As DataTable) As DataTable
        If p_SetMainTbl.Rows.Count = 0 Then Return p_SetMainTbl

        Dim locModelState As New ModelState(Unique.CAIRS.Common.Actions.SetManagement.GetSetManagementList)
        Dim schemaSetMain As New Schema.SetMain
        Dim colName As String = schemaSetMain.Fn(Schema.SetMain.Fields.GUID, False)

        Dim setMainGUID As Guid = GuidHelper.ObjectToGuid(p_SetMainTbl.Rows(0)(colName))
        locModelState.HashTable.Add(Schema.ModelArg.GUID.ToString, setMainGUID)
        ' The next line reads the DataSet entry from locModelState, so this call must have filled
        ' that entry before returning.
        WinController.TransferControl(locModelState)

        Dim myDataset As DataSet = DirectCast(locModelState.HashTable(Schema.ModelArg.DataSet.ToString), DataSet)
        If myDataset.Tables.Count > 0 AndAlso myDataset.Tables(0).Rows.Count > 0 Then
            Return myDataset.Tables(0) ' SetManagementList
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Use this method to dynamically add a row to a data set to be used with into the GenericDisplayBox control.
    ''' </summary>
    ''' <param name="dsDisplayRec">This is the storage of rows to display. The row is added to the table named primaryTableName,
    ''' or to the first table of this dataset if there is no such table.</param>
    ''' <param name="dtNewRec">If More than one Row of Data has been passed in, then the Action and Action Date Columns that are expected in the Work Order Displays will be filled in from the first row in the datatable.</param>
    Public Sub AddRowToDisplayData(ByRef dsDisplayRec As DataSet, ByVal primaryTableName As String, ByVal dtNewRec As DataTable, Optional ByVal buttonNumber As Byte = 0)
        ' This new table is only a placeholder. It is replaced by a table of dsDisplayRec below,
        ' so the row lands in the caller's dataset.
        Dim dtDisplayRec As New DataTable       ' This should be the table where the new row of data is to be added/moved

        If dsDisplayRec.Tables.Contains(primaryTableName) Then
            dtDisplayRec = dsDisplayRec.Tables(primaryTableName)
        Else
            dtDisplayRec = dsDisplayRec.Tables(0) ' as all the other tables are added from the data set in the order of the actions, then the first table is the main/first action table
        End If

        ' rowIndex picks the source row for ordinary columns. It stays 0 unless buttonNumber is
        ' set, in which case it becomes the index of the first row whose ButtonNumber equals it.
        ' Example: with buttons 1, 2, 4, buttonNumber 4 gives index 2. With buttonNumber 5 the
        ' loop runs off the end, so index 3 equals the row count and is reset to 0.
        Dim rowIndex As Integer
        If buttonNumber <> 0 Then
            For Each row As DataRow In dtNewRec.Rows
                ' CType to Byte needs each row scanned before the match to carry a ButtonNumber
                ' value that fits in a byte.
                If buttonNumber = CType(row.Item(Schema.SetButton.Fields.ButtonNumber.ToString), Byte) Then
                    Exit For
                End If
                rowIndex = rowIndex + 1
            Next
            If rowIndex = dtNewRec.Rows.Count Then
                rowIndex = 0
            End If
        End If


        ' Now extract the data from this row of the data table
        Dim myHashTable As New Hashtable
        Dim value As Object

        ' Collects source values by column name. Caption is compared here; for columns added
        ' without a caption it equals the column name, as with the two columns
        ' AddExtraColumnsIfMissing adds.
        For Each dataCol As DataColumn In dtNewRec.Columns
            If dataCol.Caption = "Action" OrElse dataCol.Caption = "Action Date" Then
                value = dtNewRec.Rows(0).Item(dataCol) ' These come from the first row as status row added to display data is ordered on the most recent to oldest

                ' This is needed to be from the first row as the firstrow generatedWorkSpace may be an existing table which will already have the 
                ' Action and Action Date Colums added.
            Else
                value = dtNewRec.Rows(rowIndex).Item(dataCol)
            End If

            myHashTable.Add(dataCol.ColumnName, value)
        Next ' to get a column value
        Dim newRow As DataRow = dtDisplayRec.NewRow ' you must create the data row from the datatable and not the dataset, to ensure you get all the extra columns

        ' Only target columns whose name matches a source column receive a value. Source columns
        ' the display table lacks are dropped, and the match uses the Hashtable's default
        ' case-sensitive keys.
        For Each dataCol As DataColumn In dtDisplayRec.Columns
            Dim colname As String = dataCol.ColumnName

            If myHashTable.ContainsKey(colname) Then
                Dim sourceCol As DataColumn = dtNewRec.Columns(colname)
                Dim serverValue As Object = myHashTable.Item(colname)
                ' Each copied value passes through the translation step, which changes only GUIDs
                ' bound for string columns.
                serverValue = AddRowToDisplayData_TranslateDataIfNeeded(serverValue, dsDisplayRec, sourceCol, dataCol)

                newRow.Item(dataCol) = serverValue
            Else
                ' A target column the source cannot fill is made nullable, so that Rows.Add
                ' accepts the row with that cell empty. This change to the display table's schema
                ' also holds for later rows.
                If Not dataCol.AllowDBNull Then
                    ' If the name is not an existing column name for a display table record and the column does not allow Null Then there is a problem
                    ' with the underlying logic.
                    dataCol.AllowDBNull = True
                End If
            End If
        Next  ' to get a dataset column name

        dtDisplayRec.Rows.Add(newRow)
    End Sub

    ''' <summary>
    ''' Turns a GUID into display text when the source column holds GUIDs and the target column
    ''' holds strings. The lookup table comes from the same display dataset, named by
    ''' Display.Properties.DropDownTableName of the target column, and keys are compared as strings
    ''' against its ValueKEY column. A match returns DataVALUE as a string and no match returns the
    ''' marker text. A missing lookup table, an empty GUID or any other pair of types returns the
    ''' value unchanged.
    ''' </summary>
    Private Function AddRowToDisplayData_TranslateDataIfNeeded(ByVal sourceValue As Object, ByVal dsDisplayRec As DataSet, ByVal dcSource As DataColumn, ByVal dcTarget As DataColumn) As Object

        ' Type objects are compared by reference, which works because the runtime keeps one Type
        ' object per loaded type.
        If dcSource.DataType IsNot dcTarget.DataType Then
            'if the source type is not same as the display table type
            If dcSource.DataType Is GetType(System.Guid) AndAlso dcTarget.DataType Is GetType(String) Then
                ' if the source data type is GUID and the target is string
                If Not GuidHelper.IsGuidValueEmpty(sourceValue) Then

                    ' find the lookup table name,
                    Dim dropdownTblName As String = Display.Properties.DropDownTableName(dcTarget.ColumnName)
                    If dsDisplayRec.Tables.Contains(dropdownTblName) Then
                        Dim sourceTable As DataTable = dsDisplayRec.Tables(dropdownTblName)
                        Dim lookupKeyIndex As Integer = sourceTable.Columns("ValueKEY").Ordinal
                        Dim lookupValueIndex As Integer = sourceTable.Columns("DataVALUE").Ordinal
                        Dim drdKeyValueStr As String = StringManip.ObjectToString(sourceValue)
                        Dim sourceKeyFound As Boolean = False
                        ' Linear scan in which the first matching key wins, so a lookup table with
                        ' repeated keys yields the first value.
                        For Each sourceRow As DataRow In sourceTable.Rows
                            Dim lookupKeyStr As String = StringManip.ObjectToString(sourceRow.Item(lookupKeyIndex))
                            If lookupKeyStr = drdKeyValueStr Then
                                sourceValue = StringManip.ObjectToString(sourceRow.Item(lookupValueIndex)) ' return
                                sourceKeyFound = True
                                Exit For
                            End If
                        Next sourceRow
                        If Not sourceKeyFound Then
                            sourceValue = "<Value not found>"
                        End If
                    End If
                End If
            End If
        End If

        Return sourceValue
    End Function

    ''' <summary>
    ''' Stamps the action caption and date on row 0, adding the two columns when absent. The table
    ''' must have at least one row; each call in addDisplayRecord follows a check that rows exist.
    ''' Only row 0 is written, which is why AddRowToDisplayData reads these two columns from row 0.
    ''' </summary>
    Private Sub AddExtraColumnsIfMissing(ByRef p_dtDisplayData As DataTable, ByVal p_action As String, ByVal p_actionDate As DateTime)
        AddExtraColumnsIfMissing_AddColumn(p_dtDisplayData, "Action", GetType(String), 0, ActionItem.DeriveActionCaption(p_action))
        AddExtraColumnsIfMissing_AddColumn(p_dtDisplayData, "Action Date", GetType(DateTime), 1, p_actionDate)
    End Sub

    ''' <summary>
    ''' A column added here is typed as String and moved to the given ordinal. Adding Action at 0
    ''' and then Action Date at 1 therefore leaves them as the first two columns. An existing column
    ''' keeps its type and place, and only its value in row 0 is overwritten.
    ''' </summary>
    Private Sub AddExtraColumnsIfMissing_AddColumn(ByRef p_dtDisplayData As DataTable,
        ByVal columnName As String, ByVal dataType As System.Type, ByVal position As Integer, ByVal firstRowNewValue As Object)
        If Not p_dtDisplayData.Columns.Contains(columnName) Then
            p_dtDisplayData.Columns.Add(columnName, GetType(String)) 'GTD-11621 change data type from DateTime to String
            p_dtDisplayData.Columns(columnName).SetOrdinal(position)
        End If
        p_dtDisplayData.Rows(0).Item(columnName) = firstRowNewValue
    End Sub

    ''' <summary>
    ''' Appends a quoted GUID to a comma-separated list. An empty list becomes 'a', and a further
    ''' call makes it 'a', 'b'. Len returns 0 for Nothing, so a list starting as Nothing is handled
    ''' like an empty one.
    ''' </summary>
    Private Sub AddGUIDList(ByVal newGUID As String, ByRef GuidList As String)

        If Len(GuidList) > 0 Then
            GuidList = GuidList & ", '" & newGUID & "'"
        Else
            GuidList = "'" & newGUID & "'"
        End If
    End Sub

    ''' <summary>
    ''' Opens the subscriber editor for a double-clicked grid row. When the work order exists but is
    ''' not open, nothing happens. A missing work order, a deleted row or an inactive component type
    ''' each show a message instead. When an editor form is returned, ComponentClosed is attached to
    ''' its FormClosed event.
    ''' </summary>
    Private Sub ClickSubComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcSubscriber.GridHeaderClick
        If m_parentForm.dcSubscriber.IsActive() Then
            If m_WorkOrder Is Nothing Then
                DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
            ElseIf m_WorkOrder.CurrentWOStatus = Schema.WorkOrderMain.CurrentStatus.OPEN Then
                ' The row must carry GUID and Deleted cells; CType throws if either holds a value
                ' that cannot convert.
                Dim compGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                Dim bIsDeleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)

                If bIsDeleted Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                Else
                    Dim frm_SrchCallingWindow As New frm_ComponentSearch(m_parentForm, "Subscribers", False)
                    Dim frmWindow As Form = frm_SrchCallingWindow.editSubscriber(compGUID, Me.m_WorkOrderGUID)

                    If frmWindow IsNot Nothing Then
                        AddHandler frmWindow.FormClosed, AddressOf ComponentClosed
                    End If
                End If
            End If
        Else
            DisplayMessage.ShowMessage("Subscriber is not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the subscriber handler, for hardware rows opened through editHardware.
    ''' </summary>
    Private Sub ClickHardwareComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcHardware.GridHeaderClick
        If m_parentForm.dcHardware.IsActive() Then
            If m_WorkOrder Is Nothing Then
                DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
            ElseIf m_WorkOrder.CurrentWOStatus = Schema.WorkOrderMain.CurrentStatus.OPEN Then
                Dim compGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                Dim bIsDeleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)

                If bIsDeleted Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                Else
                    Dim schemaHardware As New Schema.Hardware
                    Dim frm_SrchCallingWindow As New frm_ComponentSearch(m_parentForm, "Hardware", False)
                    Dim frmWindow As Form = frm_SrchCallingWindow.editHardware(compGUID, Me.m_WorkOrderGUID)

                    If frmWindow IsNot Nothing Then
                        AddHandler frmWindow.FormClosed, AddressOf ComponentClosed
                    End If
                End If
            End If
        Else
            DisplayMessage.ShowMessage("Hardware is not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the subscriber handler, for standard set device rows.
    ''' </summary>
    Private Sub ClickStandardSetDeviceComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcStandardSetDevice.GridHeaderClick
        If m_parentForm.dcStandardSetDevice.IsActive() Then
            If m_WorkOrder Is Nothing Then
                DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
            ElseIf m_WorkOrder.CurrentWOStatus = Schema.WorkOrderMain.CurrentStatus.OPEN Then
                Dim compGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                Dim bIsDeleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)

                If bIsDeleted Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                Else
                    Dim schemaStandardSetDevice As New Schema.StandardSetDevice
                    Dim frm_SrchCallingWindow = New frm_ComponentSearch(m_parentForm, "StandardSetDevice", False)
                    Dim frmWindow As Form = frm_SrchCallingWindow.editStandardSetDevice(compGUID, Me.m_WorkOrderGUID)

                    If frmWindow IsNot Nothing Then
                        AddHandler frmWindow.FormClosed, AddressOf ComponentClosed
                    End If
                End If
            End If
        Else
            DisplayMessage.ShowMessage("Standard Set Device is not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the subscriber handler, for bulk import project rows.
    ''' </summary>
    Private Sub ClickBulkImportProjectComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcBulkImportProject.GridHeaderClick
        If m_parentForm.dcBulkImportProject.IsActive() Then
            If m_WorkOrder Is Nothing Then
                DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
            ElseIf m_WorkOrder.CurrentWOStatus = Schema.WorkOrderMain.CurrentStatus.OPEN Then
                Dim compGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                Dim bIsDeleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)

                If bIsDeleted Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                Else
                    Dim schemaBulkImportProject As New Schema.BulkImportProject
                    Dim frm_SrchCallingWindow As New frm_ComponentSearch(m_parentForm, "BulkImportProject", False)
                    Dim frmWindow As Form = frm_SrchCallingWindow.editBulkImportProject(compGUID, Me.m_WorkOrderGUID)

                    If frmWindow IsNot Nothing Then
                        AddHandler frmWindow.FormClosed, AddressOf ComponentClosed
                    End If
                End If
            End If
        Else
            DisplayMessage.ShowMessage("Bulk Import Project is not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the other handlers, except that the account editor also needs the account type,
    ''' read from the row.
    ''' </summary>
    Private Sub ClickAcctComp(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles amcAccount.GridHeaderClick
        If m_parentForm.dcAccount.IsActive() Then
            If m_WorkOrder Is Nothing Then
                DisplayMessage.ShowMessage("You must create the work order before you can access any components.", MsgBoxStyle.OkOnly, Nothing)
            ElseIf m_WorkOrder.CurrentWOStatus = Schema.WorkOrderMain.CurrentStatus.OPEN Then
                Dim compGUID As Guid = CType(e.Row.Cells("GUID").Value, Guid)
                Dim bIsDeleted As Boolean = CType(e.Row.Cells("Deleted").Value, Boolean)

                If bIsDeleted Then
                    DisplayMessage.ShowMessage("Can't open a deleted record", MsgBoxStyle.OkOnly, Nothing)
                Else
                    Dim schemaSubBAcct As New Schema.BillingAccount

                    ' The column is looked up by its schema field name and its index is used to
                    ' read the cell, so the grid band must contain the Account_Type column.
                    Dim accountTypeColID As Integer = e.Row.Band.Columns(schemaSubBAcct.Fn(Schema.BillingAccount.Fields.Account_Type, False)).Index
                    Dim accountType As Integer = CType(e.Row.Cells(accountTypeColID).Value, Integer)

                    Dim frm_SrchCallingWindow As New frm_ComponentSearch(m_parentForm, "Search Accounts", False)
                    Dim frmWindow As Form = frm_SrchCallingWindow.editAccount(compGUID, Me.m_WorkOrderGUID, accountType)

                    If frmWindow IsNot Nothing Then
                        AddHandler frmWindow.FormClosed, AddressOf ComponentClosed
                    End If
                End If
            End If
        Else
            DisplayMessage.ShowMessage("Billing Account is not active in this work center.", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

#End Region

End Class
