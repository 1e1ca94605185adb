' Prepares each imported record for saving and starts the import run.
' InitializeDropDownForDependencyFields builds lookup tables in m_dsDisp, and
' ConstructDropDownForDependencyField fills them, one row per GUID. ModelStatePreProcess picks a
' rewrite of the ModelState's "DataSet" based on the save action key. It then removes dropdown
' tables, attaches import-log rows and sets the logging flag. btnImport_Click checks the batch
' limit and progress bar settings, then starts bgwImport. DoImport takes a snapshot of the
' counters and a new log GUID, which later ModelStateAddLogInfo calls share, then passes control
' to the handler for the project's action.
Imports Unique.Cairs
Imports Unique.CUtil
Imports Unique.Utilities
Imports Unique.CAIRS.CommonGUI
Imports Unique.CAIRS.Common

Partial Public Class Frm_ImportConversion
    Inherits FrmGenericEditDetails

#Region "Private Var for BackgroundWorker"
#End Region


    ''' <summary>
    ''' Creates one dropdown table per dependency field of the current action that also appears in
    ''' the first display table. Each table is keyed by the lookup GUID ("ValueKEY") and shows the
    ''' looked-up text ("DataVALUE"). It also gets extra string columns for every query field that
    ''' has a mapped dependency value.
    ''' </summary>
    Private Sub InitializeDropDownForDependencyFields()
        If Unique.CAIRS.Common.ImportDependencyDefinition.GetActionDependencyFields(Me.m_ActionKey) Is Nothing Then
            Exit Sub
        End If
        Dim arrDepFields As String() = Unique.CAIRS.Common.ImportDependencyDefinition.GetActionDependencyFields(Me.m_ActionKey)
        For Each colName As String In arrDepFields
            ' Dependency fields the user did not map into the display table get no dropdown.
            If Not Me.m_dsDisp.Tables(0).Columns.Contains(colName) Then
                Continue For
            End If
            Dim tblName As String = Unique.CAIRS.Common.Display.Properties.DropDownTableName(colName)
            Dim dtDepDropDown As DataTable = Me.m_dsDisp.Tables(tblName)
            ' The table is only built the first time. If it already exists, its non-key columns
            ' just have nulls allowed again, so rows added later may leave dependency columns
            ' empty.
            If dtDepDropDown Is Nothing Then
                dtDepDropDown = New DataTable(tblName)
                Me.m_dsDisp.Tables.Add(dtDepDropDown)
                dtDepDropDown.Columns.Add("ValueKEY", GetType(System.Guid))
                dtDepDropDown.Columns.Add("DataVALUE", GetType(System.String))
                CType(dtDepDropDown.Columns("DataVALUE"), System.Data.DataColumn).Caption = StringManip.FormatVariableNameForDisplay(colName)

                Dim arrQueryFields As String() = Unique.CAIRS.Common.ImportDependencyDefinition.GetQuery_Fields(colName)
                For Each colQueryField As String In arrQueryFields
                    ' A query field is skipped if it ends in GUID or is the translated lookup
                    ' column itself. It is also skipped when it has no value in either source: the
                    ' first row of m_dtDependency, or the first row of m_dtAssoc under its
                    ' internal-lookup column name. When one of those columns exists, its table is
                    ' assumed to hold at least one row.
                    If colQueryField.EndsWith("GUID") OrElse ImportDependencyDefinition.GetTranslatedColumnName(colName) = colQueryField _
                        OrElse (Not (m_dtDependency.Columns.Contains(colQueryField) AndAlso Not m_dtDependency.Rows(0)(colQueryField) Is DBNull.Value) _
                    AndAlso Not (ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(m_ActionKey, colQueryField) IsNot Nothing _
                    AndAlso m_dtAssoc.Columns.Contains(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(m_ActionKey, colQueryField)) _
                    AndAlso Not m_dtAssoc.Rows(0)(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(m_ActionKey, colQueryField)) Is DBNull.Value)) Then
                        Continue For
                    End If
                    Dim dc As DataColumn
                    ' When the action defines a custom display name for this query field, the
                    ' column is created under that name instead of the raw field name.
                    If ImportDependencyDefinition.GetQuery_CustomFields(m_ActionKey, colName)(colQueryField) IsNot Nothing Then
                        dc = dtDepDropDown.Columns.Add(ImportDependencyDefinition.GetQuery_CustomFields(m_ActionKey, colName)(colQueryField).ToString, GetType(System.String))
                    Else
                        dc = dtDepDropDown.Columns.Add(colQueryField, GetType(System.String))
                    End If
                    dc.AllowDBNull = True
                Next
                ' Flagging the source column as a dropdown happens only for newly built tables. A
                ' rebuilt table keeps whatever flag it already had.
                Unique.CAIRS.Common.Display.Properties.ColumnIsDropdown(m_dsDisp.Tables(0).Columns(colName)) = True
            Else
                For Each c As DataColumn In dtDepDropDown.Columns
                    If c.ColumnName <> "ValueKEY" Then
                        c.AllowDBNull = True
                    End If
                Next
            End If
            ' The primary key on ValueKEY is what lets ConstructDropDownForDependencyField use
            ' Rows.Find to skip GUIDs it has already added.
            dtDepDropDown.PrimaryKey = New DataColumn() {dtDepDropDown.Columns("ValueKEY")}
        Next

    End Sub

    ''' <summary>
    ''' Adds one lookup result to the dropdown table that InitializeDropDownForDependencyFields
    ''' created for ColumnName. If that table is not there, this call fails. Entries from
    ''' hstMappedList are copied only when their key matches a column in the table. For example,
    ''' {"Building": "B1", "Extra": "x"} fills Building and drops Extra.
    ''' </summary>
    Private Sub ConstructDropDownForDependencyField(ByVal hstMappedList As Hashtable, ByVal ColumnName As String, ByVal LookupValue As String, ByVal Guid As Object)
        'The dropdown column is going to be the same name as the original column. Also add any dependency columns to the list.
        If Guid Is Nothing OrElse Guid.ToString = "" Then Exit Sub
        Dim dtDepDropDown As DataTable = Me.m_dsDisp.Tables(Unique.CAIRS.Common.Display.Properties.DropDownTableName(ColumnName))
        Dim drNew As DataRow
        ' A GUID already in the table is ignored. The first lookup value and mapped data seen for
        ' that GUID win.
        If dtDepDropDown.Rows.Find(Guid) Is Nothing Then
            drNew = dtDepDropDown.NewRow
            drNew("ValueKEY") = Guid
            drNew("DataVALUE") = LookupValue
            For Each colName As String In hstMappedList.Keys
                If dtDepDropDown.Columns.Contains(colName) Then
                    drNew(colName) = hstMappedList(colName)
                End If
            Next
            dtDepDropDown.Rows.Add(drNew)
        End If
    End Sub


    ''' <summary>
    ''' Appends a human-readable lookup error for one column to status. recordCount 0 means no
    ''' match, above 1 means ambiguous, and -1 means an invalid value or dependency. For example,
    ''' with recordCount 0, "ABC", caption "Site Name" and name "SiteName", it appends "\"ABC\" not
    ''' found in Site Name (SiteName). " and then the diagnose hint.
    ''' </summary>
    Private Sub ModifyStatus(ByRef status As Object, ByVal recordCount As Integer, ByVal LookupValue As String, ByVal column As DataColumn, Optional ByVal isDependentField As Boolean = False)
        If Not status Is Nothing AndAlso status.ToString Is Nothing Then
            status = ""
        End If
        Dim ColumnNameAppend As String = ""
        ' The raw column name is added in parentheses only when the caption differs from it, so
        ' users can match the message to the source column.
        If column.Caption <> column.ColumnName Then
            ColumnNameAppend = " (" & column.ColumnName & ")"
        End If

        If recordCount = 0 Then 'record is no longer important since we have all the mapped field info to create a dropdown item for any dependent columns
            status = status.ToString & """" & LookupValue & """ not found in " & column.Caption & ColumnNameAppend & ". " & vbCrLf
        ElseIf recordCount > 1 Then
            status = status.ToString & "Found more than one record for """ & LookupValue & """ in " & column.Caption & ColumnNameAppend & "."
            ' Only dependent fields get the hint listing which dependency fields could narrow an
            ' ambiguous match.
            If isDependentField Then
                status = status.ToString & "Please define one or more dependency fields (" & Me.GetDependencyFieldTextInfo(column.ColumnName) & ")." & vbCrLf
            End If
        ElseIf recordCount = -1 Then
            status = status.ToString & """" & LookupValue & """ or the mapped dependency value is invalid for " & column.Caption & ColumnNameAppend & "." & vbCrLf
        End If
        ' The diagnose hint is appended on every call, including recordCount 1 or other values
        ' that add no error text.
        status = status.ToString & "Click Detailed Lookup Errors button to diagnose." & vbCrLf
    End Sub


    ''' <summary>
    ''' Appends the source rows that the destination does not yet have, matched by position. It
    ''' assumes the destination's rows are a prefix of the source's. For example, with 3 destination
    ''' and 5 source rows, source rows 3 and 4 are copied. With 5 or more destination rows nothing
    ''' happens.
    ''' </summary>
    Private Sub SyncDataTable(ByVal p_destDT As DataTable, ByVal p_srcDT As DataTable)
        Dim rowCount_Src As Integer = p_srcDT.Rows.Count
        Dim rowCount_Dest As Integer = p_destDT.Rows.Count
        For index As Integer = rowCount_Dest To rowCount_Src - 1
            Dim row As DataRow = p_srcDT.Rows.Item(index)
            If Not row Is Nothing Then
                p_destDT.Rows.Add(row.ItemArray)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Every destination table is synced from the same-named source table. A destination table with
    ''' no source counterpart passes Nothing into SyncDataTable.
    ''' </summary>
    Private Sub SyncDataSet(ByVal p_destDS As DataSet, ByVal p_srcDS As DataSet)
        For Each dt As DataTable In p_destDS.Tables
            SyncDataTable(dt, p_srcDS.Tables(dt.TableName))
        Next
    End Sub

#Region "ModelState PreProcess"


    'This function is called before saving. It modifies the current Model for specific special actions.
    'This should only be called once before ImportHandler_Default().
    Private Sub ModelStatePreProcess(ByRef modSt As Unique.Utilities.ModelState, Optional ByVal isLastRecord As Boolean = False)
        ' The save action key selects a special rewrite. Set management and shared port share one
        ' path, as do the two site-association actions. Other actions only get the shared cleanup
        ' and logging below.
        Dim actionKey As String = modSt.ActionKey
        If actionKey = ImportActions.ActionProperty("SetManagement").SaveActionKey _
            OrElse actionKey = ImportActions.ActionProperty("SharedPortImportKey").SaveActionKey Then
            ModelStatePreProcess_SetManagement(modSt)
        ElseIf actionKey = ImportActions.ActionProperty("BillingAccount").SaveActionKey Then
            ModelStatePreProcess_BillingAccount(modSt, isLastRecord)
        ElseIf actionKey = ImportActions.ActionProperty("BillingAccountSiteAssoc").SaveActionKey _
            OrElse actionKey = ImportActions.ActionProperty("NumberPlanSiteAssoc").SaveActionKey Then
            ModelStatePreProcess_GenericSiteAssociation(modSt)
        End If
        ' Cleanup and logging run after the action-specific rewrite, so they act on the DataSet
        ' that the rewrite may have replaced.
        ModelStateRemoveDropDownTables(modSt)
        ModelStateAddLogInfo(modSt)
        modSt.LogAction = chkActivityLog.Checked
    End Sub

    Private Sub ModelStateRemoveDropDownTables(ByRef modSt As Unique.Utilities.ModelState)
        'clean up any options tables for each minimum table that will not have a dependency UI shown
        Dim ds As DataSet = CType(modSt.HashTable("DataSet"), System.Data.DataSet)
        ' Walking backwards keeps RemoveAt from shifting tables that have not been visited yet.
        For index As Integer = ds.Tables.Count - 1 To 0 Step -1
            Dim dt As DataTable = ds.Tables.Item(index)
            ' DropDownTableName("") yields the common prefix of every dropdown table name, so
            ' every table with that prefix is removed.
            If dt.TableName.StartsWith(Displays.DropDownTableName("")) Then 'Remove all other dropdown tables
                ds.Tables.RemoveAt(index)
            End If
        Next
        ds = Nothing
    End Sub

    ''' <summary>
    ''' Records with no GUID column in the first table get no log info. Otherwise a one-row
    ''' ImportLogMain table is built from the run's log GUID and the project row of the main form's
    ''' details. The table and the record's GUID are stored in the ModelState. Hashtable.Add throws
    ''' on an existing key, so this can run only once per ModelState.
    ''' </summary>
    Private Sub ModelStateAddLogInfo(ByRef modSt As Unique.Utilities.ModelState)
        If Not CType(modSt.HashTable("DataSet"), DataSet).Tables(0).Columns.Contains("GUID") Then
            Exit Sub
        End If

        Dim _dtLogMain As DataTable = CType(Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.ImportLogMain, False, False), System.Data.DataTable)
        Dim drLogMain As DataRow = _dtLogMain.NewRow
        With drLogMain
            .Item(Unique.CAIRS.Common.Schema.ImportLogMain.Fields.GUID.ToString) = Me.m_ImportLogMainGUID
            ' The delete action key is found through the project's Action value, so the log can
            ' point to how this import would be undone.
            .Item(Unique.CAIRS.Common.Schema.ImportLogMain.Fields.DeleteAction.ToString) = ImportActions.ActionProperty(CType(CType(MdiParent, Frm_ImportMain).FrmDetails.amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Action.ToString).ToString).DeleteActionKey

            ' A non-empty project description is followed by a line break before the project and
            ' action are appended. For example, "Q1" for project "P" and action "A" gives "Q1", a
            ' new line, "(Project: P)", a new line, "(Action: A)". An empty description starts
            ' directly with "(Project: P)".
            If CType(CType(MdiParent, Frm_ImportMain).FrmDetails.amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Description.ToString).ToString() <> "" Then
                .Item(Unique.CAIRS.Common.Schema.ImportLogMain.Fields.Description.ToString) = CType(CType(MdiParent, Frm_ImportMain).FrmDetails.amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Description.ToString).ToString & vbCrLf
            Else
                .Item(Unique.CAIRS.Common.Schema.ImportLogMain.Fields.Description.ToString) = ""
            End If

            .Item(Unique.CAIRS.Common.Schema.ImportLogMain.Fields.Description.ToString) = .Item(Unique.CAIRS.Common.Schema.ImportLogMain.Fields.Description.ToString).ToString _
            & "(Project: " & CType(CType(MdiParent, Frm_ImportMain).FrmDetails.amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.ProjectName.ToString).ToString & ")" & vbCrLf & "(Action: " & CType(CType(MdiParent, Frm_ImportMain).FrmDetails.amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Action.ToString).ToString & ")"
            .Item(Unique.CAIRS.Common.Schema.ImportLogMain.Fields.ImportProjectGUID.ToString) = CType(CType(MdiParent, Frm_ImportMain).FrmDetails.amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.GUID.ToString).ToString

        End With
        _dtLogMain.Rows.Add(drLogMain)

        modSt.HashTable.Add("ImportExternalData.Log.ImportLogMainTable", _dtLogMain)
        modSt.HashTable.Add("ImportExternalData.Log.RecordGUID", CType(modSt.HashTable("DataSet"), DataSet).Tables(0).Rows(0).Item("GUID"))
    End Sub

    Private Sub ModelStatePreProcess_GenericSiteAssociation(ByRef modSt As Unique.Utilities.ModelState)
        ' Only renames the first table to "Table". No other data is changed.
        CType(modSt.HashTable("DataSet"), DataSet).Tables(0).TableName = "Table"
    End Sub

    ''' <summary>
    ''' Rebuilds the record from a copy of the main form's insert template instead of the
    ''' consolidated import row. Every template table gets a first row with a fresh GUID.
    ''' Consolidated values are copied in through column metadata, the tables are linked by GUID,
    ''' empty GUIDs become nulls, and the result replaces the ModelState's DataSet.
    ''' </summary>
    Private Sub ModelStatePreProcess_SetManagement(ByRef modSt As Unique.Utilities.ModelState)
        Dim beginModelStateDS As DataSet = CType(CType(Me.MdiParent, Frm_ImportMain).InsertBeginModelState.HashTable("DataSet"), DataSet).Copy

        beginModelStateDS.Tables.Remove("ImportTable")
        ' Constraints are turned off so blank template rows can be added before the required
        ' values and links are filled in.
        beginModelStateDS.EnforceConstraints = False
        For Each dt As DataTable In beginModelStateDS.Tables
            Dim dr As DataRow
            If dt.Rows.Count = 0 Then
                dr = dt.NewRow()
            Else
                dr = dt.Rows(0)
            End If
            If dr.Table.Columns.Contains("GUID") Then
                dr("GUID") = Guid.NewGuid()
            End If
            If dr.RowState = DataRowState.Detached Then
                dt.Rows.Add(dr)
            End If
        Next

        Dim dtConsolidated As DataTable = CType(modSt.HashTable("DataSet"), DataSet).Tables(0)
        For Each dc As DataColumn In dtConsolidated.Columns
            ' Each consolidated column names its target through the ImportSourceTable and
            ' ImportSourceColumn extended properties. Columns without them, or whose table is not
            ' in the template, are not copied.
            If dc.ExtendedProperties.Contains("ImportSourceTable") Then
                If beginModelStateDS.Tables.Contains(dc.ExtendedProperties("ImportSourceTable").ToString) Then
                    beginModelStateDS.Tables.Item(CStr(dc.ExtendedProperties("ImportSourceTable").ToString)).Rows(0).Item(CStr(dc.ExtendedProperties("ImportSourceColumn").ToString)) = dtConsolidated.Rows(0).Item(dc)
                End If
            End If
        Next

        ' Links the chain by GUID: SetButton points to SetMain, and DirectoryLine points to
        ' SetButton and DirectoryLineProperties. These rows must exist, which the row-creation
        ' loop above ensures for every template table.
        beginModelStateDS.Tables("SetButton").Rows(0).Item(Unique.CAIRS.Common.Schema.SetButton.Fields.SetGUID.ToString) = beginModelStateDS.Tables("SetMain").Rows(0).Item(Unique.CAIRS.Common.Schema.SetMain.Fields.GUID.ToString)
        beginModelStateDS.Tables("DirectoryLine").Rows(0).Item(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.SetButtonGUID.ToString) = beginModelStateDS.Tables("SetButton").Rows(0).Item(Unique.CAIRS.Common.Schema.SetButton.Fields.GUID.ToString)
        beginModelStateDS.Tables("DirectoryLine").Rows(0).Item(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.DirLinePropsGUID.ToString) = beginModelStateDS.Tables("DirectoryLineProperties").Rows(0).Item(Unique.CAIRS.Common.Schema.DirectoryLineProperties.Fields.GUID.ToString)

        'Was getting exception for HuntGroup so placed a check to eliminate any such exception.
        If beginModelStateDS.Tables("SwitchHuntGroupMember") IsNot Nothing AndAlso Not beginModelStateDS.Tables("SwitchHuntGroup").Rows(0).Item(Unique.CAIRS.Common.Schema.SwitchHuntGroup.Fields.Hunt_Group_Type.ToString) Is DBNull.Value Then
            Dim HuntType As Integer = CInt(beginModelStateDS.Tables("SwitchHuntGroup").Rows(0).Item(Unique.CAIRS.Common.Schema.SwitchHuntGroup.Fields.Hunt_Group_Type.ToString))
            ' Only hunt type 1 makes the directory line the pilot and owner of the hunt group and
            ' ties the member row to that group. For every non-null type, the member is set to the
            ' directory line.
            If HuntType = 1 Then    'In case of HuntGroup
                beginModelStateDS.Tables("SwitchHuntGroup").Rows(0).Item(Unique.CAIRS.Common.Schema.SwitchHuntGroup.Fields.Pilot_Member.ToString) = beginModelStateDS.Tables("DirectoryLine").Rows(0).Item(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.GUID.ToString)
                beginModelStateDS.Tables("SwitchHuntGroup").Rows(0).Item(Unique.CAIRS.Common.Schema.SwitchHuntGroup.Fields.DirectoryLineGUID.ToString) = beginModelStateDS.Tables("DirectoryLine").Rows(0).Item(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.GUID.ToString)
                beginModelStateDS.Tables("SwitchHuntGroupMember").Rows(0).Item(Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields.DirectoryHuntGroupGUID.ToString) = beginModelStateDS.Tables("SwitchHuntGroup").Rows(0).Item(Unique.CAIRS.Common.Schema.SwitchHuntGroup.Fields.GUID.ToString)
            End If

            beginModelStateDS.Tables("SwitchHuntGroupMember").Rows(0).Item(Unique.CAIRS.Common.Schema.SwitchHuntGroupMember.Fields.Member.ToString) = beginModelStateDS.Tables("DirectoryLine").Rows(0).Item(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.GUID.ToString)
        End If

        'Empty GUID values are changed to NULL. Ticket# 23911
        'This works for all the action
        For Each dt As DataTable In beginModelStateDS.Tables
            ' This runs after the linking, so any link whose source GUID was Guid.Empty is stored
            ' as null rather than as an all-zero key.
            For Each dr As DataRow In dt.Rows
                For i As Integer = 0 To dt.Columns.Count - 1
                    If dt.Columns(i).DataType.FullName = GetType(System.Guid).FullName Then
                        If Not dr(i) Is DBNull.Value AndAlso CType(dr(i), Guid) = Guid.Empty Then
                            dr(i) = DBNull.Value
                        End If
                    End If
                Next
            Next
        Next

        modSt.HashTable("DataSet") = beginModelStateDS
        ' PrimaryBilledName comes from ReverseLookupDDL applied to the directory line's
        ' DirectoryLineTransSwitchGUID.
        modSt.HashTable("PrimaryBilledName") = ReverseLookupDDL(beginModelStateDS.Tables("DirectoryLine").Rows(0).Item(Unique.CAIRS.Common.Schema.DirectoryLine.Fields.DirectoryLineTransSwitchGUID.ToString), Unique.CAIRS.Common.Schema.DirectoryLine.Fields.DirectoryLineTransSwitchGUID.ToString)

        ' New GUIDs for the billed assignment and the assignment are made for each record, so
        ' records never share these keys.
        modSt.HashTable("BilledAssignment_GUID") = System.Guid.NewGuid
        modSt.HashTable("AssignmentGUID") = System.Guid.NewGuid

        For index As Integer = beginModelStateDS.Tables.Count - 1 To 0 Step -1
            ' Any table whose name contains "DropDown_" is dropped from the rebuilt DataSet before
            ' it is saved.
            If beginModelStateDS.Tables(index).TableName.Contains("DropDown_") Then
                beginModelStateDS.Tables.RemoveAt(index)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Splits one consolidated billing-account row into two parts. An Address.INSERT ModelState is
    ''' queued in the shared batch BACBatchModel. The record's DataSet is replaced by a fresh
    ''' template copy with a billing-account row that points to that address's new GUID.
    ''' </summary>
    Private Sub ModelStatePreProcess_BillingAccount(ByRef modSt As Unique.Utilities.ModelState, ByVal isLastRecord As Boolean)
        ' The batch is created on first use and again after each flush. Its flags ask that all
        ' actions throw on error and that the first exception is recorded.
        If BACBatchModel Is Nothing Then
            BACBatchModel = New Unique.Utilities.ModelState("Maintenance.PerformMultipleActions")
            BACBatchModel.HashTable("ThrowErrorForAllActions") = True
            BACBatchModel.HashTable("RecordFirstOccurringException") = True
        End If
        Dim ds As DataSet = CType(modSt.HashTable("DataSet"), DataSet)
        'ModelState to create a new Billing Account (BA) Address
        Dim newBAAddressModelState As New Unique.Utilities.ModelState("Address.INSERT")
        Dim newBAAddressModeDS As New DataSet
        newBAAddressModeDS.Tables.Add(CType(Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.Address, False, False), DataTable))
        Dim newBAAddressDR As DataRow = newBAAddressModeDS.Tables("Address_Main").NewRow
        For Each dc As DataColumn In newBAAddressModeDS.Tables("Address_Main").Columns
            If dc.ColumnName = Unique.CAIRS.Common.Schema.Address.Fields.Address_GUID.ToString Then
                newBAAddressDR(dc) = Guid.NewGuid()
            Else
                ' Every address column except Address_GUID is read from ConsolidatedTable by the
                ' same name. A missing column there makes the item lookup fail.
                newBAAddressDR(dc) = ds.Tables("ConsolidatedTable").Rows(0).Item(dc.ColumnName)
            End If
        Next
        newBAAddressDR.Table.Rows.Add(newBAAddressDR)
        newBAAddressModelState.HashTable("DataSet") = newBAAddressModeDS
        CType(BACBatchModel.ModelList(), List(Of Object)).Add(newBAAddressModelState)

        'Batch Import limit feature implementation.
        If CType(BACBatchModel.ModelList(), List(Of Object)).Count = m_Batch_Import_Limit OrElse isLastRecord Then
            Try
                WinController.TransferControl(BACBatchModel, Me, False)
            Catch ex As Exception
                PopUpException(ex)
            End Try
            BACBatchModel = Nothing
        End If
        Dim newBAModelState As DataSet = CType(CType(MdiParent, Frm_ImportMain).InsertBeginModelState.HashTable("DataSet"), DataSet).Copy

        Dim newBADR As DataRow = newBAModelState.Tables(Unique.CAIRS.Common.Schema.BillingAccount.TblName).NewRow
        For Each dc As DataColumn In newBAModelState.Tables(Unique.CAIRS.Common.Schema.BillingAccount.TblName).Columns
            If dc.ColumnName = Unique.CAIRS.Common.Schema.BillingAccount.Fields.GUID.ToString Then
                newBADR(dc) = Guid.NewGuid()
            ElseIf dc.ColumnName = Unique.CAIRS.Common.Schema.BillingAccount.Fields.BillingAddressGUID.ToString Then
                ' BillingAddressGUID reuses the GUID given to the address row above, which links
                ' the two records.
                newBADR(dc) = newBAAddressDR(Unique.CAIRS.Common.Schema.Address.Fields.Address_GUID.ToString)
            Else
                newBADR(dc) = ds.Tables("ConsolidatedTable").Rows(0).Item(dc.ColumnName)
            End If
        Next
        newBADR.Table.Rows.Add(newBADR)

        ' ConsolidatedTable is dropped from the template copy, so only the schema tables reach the
        ' save.
        newBAModelState.Tables.Remove("ConsolidatedTable")
        modSt.HashTable("DataSet") = newBAModelState

    End Sub
#End Region


    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click
        Try
            ' A non-numeric entry makes CInt throw, which the Catch reports with the same message
            ' as a value below 1.
            Me.m_Batch_Import_Limit = CInt(txtBatchLimit.Text)
            If Me.m_Batch_Import_Limit < 1 Then
                DisplayMessage.ShowMessage(Me, "Batch import limit must be a valid number greater than 1", "Invalid Batch Import Limit", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                Exit Sub
            End If
        Catch ex As Exception
            DisplayMessage.ShowMessage(Me, "Batch import limit must be a valid number greater than 1", "Invalid Batch Import Limit", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Exit Sub
        End Try
        ' Only rows whose Select column is TRUE are imported. With no such rows, the click does
        ' nothing.
        Me.m_conversionRowsSelectedCount = Me.m_dtConversion.Select("Select=TRUE").Length
        If Me.m_conversionRowsSelectedCount = 0 Then
            Exit Sub
        End If

        'Background worker thread for conversion table so that UI is not frozen
        'When import is in progress.
        With ProgressBar1
            .Minimum = 0
            ' The bar's maximum is the total number of conversion rows, not the selected count.
            .Maximum = Me.m_dtConversion.Rows.Count
            .Visible = True
            .Value = 0
        End With
        PauseCancelVisible(True)
        RemoveGridSource()
        ' Progress, pause/cancel and grid state are set on the UI thread before the worker starts,
        ' because DoImport must not touch controls.
        bgwImport.RunWorkerAsync()

    End Sub

    Private Sub DoImport()
        'This is background worker thread for conversion table so that UI is not frozen
        'When import is in progress. MUST not use any GUI element
        'Need to handle all exceptions

        m_initConversionCount = Me.m_dtConversion.Rows.Count
        ' These starting counts let later code work out how many rows succeeded or failed during
        ' this run.
        m_initFailCount = Me.m_dtFailedConversion.Rows.Count
        m_initSuccessCount = Me.m_dsSaved.Tables(0).Rows.Count
        m_initTime = DateTime.Now
        ' One log GUID per run is shared by every ImportLogMain row that ModelStateAddLogInfo
        ' writes in that run.
        Me.m_ImportLogMainGUID = System.Guid.NewGuid
        m_progressChangedInit = True

        ' The Action value of the project's first row chooses the handler. "Organization" has its
        ' own handler, and every other action uses the default.
        Select Case CType(CType(Me.MdiParent, Frm_ImportMain).FrmDetails.amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0).Item(Unique.CAIRS.Common.Schema.ImportProject.Fields.Action.ToString).ToString
            Case "Organization"
                ImportHandler_Organization()
            Case Else
                ImportHandler_Default()
        End Select

        ' Failed records are kept only if this run added or removed rows in the failed-conversion
        ' table.
        Dim retainFailedRecords As Boolean = Not (m_initFailCount = m_dtFailedConversion.Rows.Count)
        Import_PostProcess(retainFailedRecords)
    End Sub

End Class
