' Converts each source row of an import into a row of the conversion table. Each destination
' column is filled from its associated source column, a drop-down or dependency lookup, or the
' default row, and problems are recorded in a status column. BuildConversionDataSet clones the
' destination schema and adds the Select, Status, row-tracker and dependency columns; InitFailedDS
' must run after it so the failed table shares that schema. A background worker runs the build,
' reports row indexes to the progress bar and refreshes the grids when done. Rows that cannot be
' added, or that break key uniqueness, move to the failed table unselected. m_dtAssoc,
' m_dtDependency and m_dtDefault are read only through their first row, which maps destination
' columns to source column names or default values.
Imports HashTableKeys = Unique.CoreBase.DataModelKey.Data
Imports Unique.CAIRS.Common
Imports Unique.Cairs.APIBase
Imports Unique.Cairs

Partial Public Class Frm_ImportConversion
    Inherits FrmGenericEditDetails

#Region "Member variables"

#End Region

    'Provide a hashtable for non-string dependency
    'the filter condition here use OR, and Hashtable is meant for use in AndFilter
    Private Sub BuildConversion_DependencyLookupHashtable(ByRef drNew As DataRow, ByVal drSrc As DataRow, ByVal dcConv As DataColumn, ByRef guidVal As Object, ByVal strAction As String)
        ' The first entry is keyed by the translated column name and holds the raw source value
        ' from the column that m_dtAssoc associates with this destination column.
        Dim hst As New Hashtable
        'only add the 1st original field here SalesPerson
        hst.Add(ImportDependencyDefinition.GetTranslatedColumnName(dcConv.ColumnName), drSrc.Item(m_dtAssoc.Rows(0)(dcConv.ColumnName).ToString))
        'Dependency KEY needs to add its name,and also add the fields
        Dim strFilterHashtableKey As New Text.StringBuilder("0" & HASHTABLE_KEY_SEPERATOR & ImportUtilities.LookupFieldRemoveTrailingCharacters(Convert.ToString(drSrc.Item(m_dtAssoc.Rows(0)(dcConv.ColumnName).ToString))) & HASHTABLE_KEY_SEPERATOR & CType(ImportUtilities.ClipLimitOrStringLength(Convert.ToString(drSrc.Item(m_dtAssoc.Rows(0)(dcConv.ColumnName).ToString))), String) & HASHTABLE_KEY_SEPERATOR)
        ' Counts the query fields that survive the GUID and self filter. A field that matches
        ' neither branch below still advances the index and gets a delimiter, so every kept
        ' field's key position stays fixed.
        Dim intColIndex As Integer = 0
        For Each strField As String In ImportDependencyDefinition.GetQuery_Fields(dcConv.ColumnName)
            'if the original column caption is used as a field name, use a replacement field name instead
            Dim strCompareFieldName As String = strField
            ' A custom field name for this action replaces the query field, both for the hashtable
            ' key and for the lookup in m_dtDependency.
            If Not ImportDependencyDefinition.GetQuery_CustomFields(strAction, dcConv.ColumnName)(strField) Is Nothing Then
                strCompareFieldName = ImportDependencyDefinition.GetQuery_CustomFields(strAction, dcConv.ColumnName)(strField).ToString()
            End If
            CheckPause()
            'When querying multiple hierarchies the GUID of the destination is used and omitted from the filter here
            If strCompareFieldName.EndsWith("GUID") OrElse
                    strCompareFieldName = ImportDependencyDefinition.GetTranslatedColumnName(dcConv.ColumnName) Then
                Continue For
            End If
            ' A nonzero Integer converts to True, so only the first kept field is written without
            ' a leading delimiter. For example, with SEP as the separator and two kept fields
            ' whose values are A and B, the key ends in "0 SEP A SEP 1 SEP B".
            If intColIndex Then
                'add delimiter for the 2nd and later columns in hashtable key
                strFilterHashtableKey.Append(HASHTABLE_KEY_SEPERATOR)
            End If
            'cannot use dependency lookup check here, because it is set when mapping dependencies
            If Not m_dtDependency Is Nothing AndAlso m_dtDependency.Columns.Contains(strCompareFieldName) AndAlso drSrc.Table.Columns.Contains(m_dtDependency.Rows(0)(strCompareFieldName).ToString) Then
                ' String dependency: m_dtDependency row 0 names the source column that supplies
                ' this field. The raw value goes into the filter, and its text goes into the key
                ' after the field's index.
                hst.Add(strCompareFieldName, drSrc.Item(m_dtDependency.Rows(0)(strCompareFieldName).ToString))
                strFilterHashtableKey.Append(Convert.ToString(intColIndex) & HASHTABLE_KEY_SEPERATOR & drSrc.Item(m_dtDependency.Rows(0)(strCompareFieldName).ToString).ToString)
            ElseIf Not ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strAction, strCompareFieldName) Is Nothing AndAlso m_dtAssoc.Columns.Contains(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strAction, strCompareFieldName)) Then
                BuildConversion_InternalDependency(strAction, strCompareFieldName, strFilterHashtableKey, hst, intColIndex, drSrc)
            End If
            intColIndex += 1
        Next
        ' The filter hashtable and the composite key are passed together, along with the row's
        ' status cell and the raw source value. The result comes back through the ByRef guidVal
        ' and is then used to fill the field's drop-down.
        guidVal = LookupDependency(hst, dcConv.ColumnName, strFilterHashtableKey.ToString, drNew(COLUMN_IMPORT_STATUS), drSrc.Item(m_dtAssoc.Rows(0)(dcConv.ColumnName).ToString))
        'fill drop down for dependency field
        ConstructDropDownForDependencyField(hst, dcConv.ColumnName, drSrc.Item(m_dtAssoc.Rows(0)(dcConv.ColumnName).ToString), guidVal)
    End Sub

    Private Sub BuildConversion_AssignGuidOrDefault(ByRef drNew As DataRow, ByVal dcConv As DataColumn, ByRef guidVal As Object)
        ' A found lookup value is parsed as a Guid from its text. Otherwise the default row is
        ' used. A DataRow cell holding DBNull gives "" from ToString, so an unset default ends as
        ' DBNull.
        If Not guidVal Is Nothing Then
            drNew(dcConv) = New Guid(guidVal.ToString)
        Else
            If (Not m_dtDefault.Rows(0).Item(dcConv.ColumnName) Is Nothing) AndAlso _
            (Not m_dtDefault.Rows(0).Item(dcConv.ColumnName).ToString = "") Then

                drNew(dcConv) = m_dtDefault.Rows(0).Item(dcConv.ColumnName)
            Else
                drNew(dcConv) = DBNull.Value
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the associated source value unchanged.
    ''' </summary>
    Private Sub BuildConversion_NonGuidAssign(ByRef drNew As DataRow, ByVal drSrc As DataRow, ByVal dcConv As DataColumn)
        Try
            drNew(dcConv) = drSrc.Item(m_dtAssoc.Rows(0)(dcConv.ColumnName).ToString)
        Catch ex As ArgumentException
            drNew(dcConv) = m_dtDefault.Rows(0).Item(dcConv.ColumnName)
            drNew(COLUMN_IMPORT_STATUS) = drNew(COLUMN_IMPORT_STATUS).ToString & ex.Message & "." & vbCrLf
        End Try
    End Sub

    Private Sub BuildConversion_InternalDependency(ByVal strAction As String, ByRef depFld As String, ByRef strFilterHashtableKey As Text.StringBuilder, ByRef hst As Hashtable, ByRef depColIndex As Integer, ByVal drSrc As DataRow)
        ' An association that is not DBNull means the internal lookup column maps to a source
        ' column, so its value feeds both the filter and the key at index depColIndex.
        If m_dtAssoc.Rows(0)(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strAction, depFld)) IsNot DBNull.Value Then
            hst.Add(depFld, drSrc.Item(m_dtAssoc.Rows(0)(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strAction, depFld)).ToString))
            strFilterHashtableKey.Append(Convert.ToString(depColIndex) & HASHTABLE_KEY_SEPERATOR & drSrc.Item(m_dtAssoc.Rows(0)(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strAction, depFld)).ToString).ToString)
        Else
            'if association is not specified, look for default value
            BuildConversion_InternalDependency_NoAssociationDefaultValue(strAction, depFld, strFilterHashtableKey, hst, depColIndex)
        End If
    End Sub

    Private Sub BuildConversion_InternalDependency_NoAssociationDefaultValue(ByRef strAction As String, ByRef depFld As String, ByRef strFilterHashtableKey As Text.StringBuilder, ByRef hst As Hashtable, ByRef depColIndex As Integer)
        ' Untyped, so it is Object and starts as Nothing. The field is left out of the filter and
        ' the key when the default table has no such column.
        Dim defaultVal
        If m_dtDefault.Columns.Contains(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strAction, depFld)) Then
            ' Guid defaults are stored as identifiers, so they are turned back through
            ' ReverseLookupDDL before they are used as filter values.
            If m_dtDefault.Columns(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strAction, depFld)).DataType Is GetType(Guid) Then
                'in case of a lookup field having dependency field and no association and no default, we still use dropdown
                defaultVal = ReverseLookupDDL(m_dtDefault.Rows(0).Item(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strAction, depFld)), ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strAction, depFld))
            Else
                defaultVal = m_dtDefault.Rows(0).Item(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strAction, depFld))
            End If
        End If
        ' A DBNull default is not Nothing, so it is still added; Convert.ToString turns it into an
        ' empty string in the key.
        If Not defaultVal Is Nothing Then
            hst.Add(depFld, defaultVal)
            strFilterHashtableKey.Append(Convert.ToString(depColIndex) & HASHTABLE_KEY_SEPERATOR & Convert.ToString(defaultVal))
        End If
    End Sub

    ''' <summary>
    ''' Used when a destination column has no associated source column. Empty and DBNull defaults
    ''' both end as DBNull.
    ''' </summary>
    Private Sub BuildConversion_NoAssociation_AssignDefault(ByVal drNew As DataRow, ByVal dcConv As DataColumn)
        'with no association, we use the default rows
        If (Not m_dtDefault.Rows(0).Item(dcConv.ColumnName) Is Nothing) AndAlso _
        (Not m_dtDefault.Rows(0).Item(dcConv.ColumnName).ToString = "") Then
            drNew(dcConv) = m_dtDefault.Rows(0).Item(dcConv.ColumnName)
        Else
            drNew(dcConv) = DBNull.Value
        End If
    End Sub

    Private Sub BuildConversion_NonGuidDropdown(ByVal drNew As DataRow, ByVal drSrc As DataRow, ByVal dcConv As DataColumn)
        ' The source value's text is matched against the column's drop-down. The status cell and
        ' the raw value are also passed to LookupDDL.
        Dim lookupValue As Object = LookupDDL(drSrc.Item(m_dtAssoc.Rows(0)(dcConv.ColumnName).ToString).ToString, dcConv.ColumnName, drNew(COLUMN_IMPORT_STATUS), drSrc.Item(m_dtAssoc.Rows(0)(dcConv.ColumnName).ToString))
        ' When the lookup finds nothing, the same default-or-DBNull fallback as the other assign
        ' methods applies.
        If Not lookupValue Is Nothing Then
            drNew(dcConv) = lookupValue
        Else
            If (Not m_dtDefault.Rows(0).Item(dcConv.ColumnName) Is Nothing) AndAlso
            (Not m_dtDefault.Rows(0).Item(dcConv.ColumnName).ToString = "") Then
                drNew(dcConv) = m_dtDefault.Rows(0).Item(dcConv.ColumnName)
            Else
                drNew(dcConv) = DBNull.Value
            End If
        End If
    End Sub

    Private Sub BuildConversion_AddRow(ByRef drNew As DataRow, ByRef drSrc As DataRow)
        Try
            'register which row this comes from
            drNew(CAIRS_DOTNET_IMPORT_EXTERNAL_DATA_ROW_TRACKER) = (m_dtSourceData.Rows.IndexOf(drSrc) + 1)
            m_dtConversion.Rows.Add(drNew)
            ' A non-empty status marks a warning. Warning rows are unselected and counted only
            ' while warnings are excluded; when they are included they stay selected and are not
            ' counted, so UpdateStatus reports them as successes.
            If chkInclWarningRows.Checked = False AndAlso
                    drNew(COLUMN_IMPORT_STATUS).ToString <> "" Then
                drNew(COLUMN_SELECT) = False
                m_noofWarning += 1
            Else
                drNew(COLUMN_SELECT) = True
            End If
        Catch ex As Exception
            ' Rows.Add can throw, for example on a constraint violation. The values are copied
            ' into the failed table, whose constraints are off, with the error added to the
            ' status.
            m_dtFailedConversion.Rows.Add(drNew.ItemArray)
            With m_dtFailedConversion.Rows(m_dtFailedConversion.Rows.Count - 1)
                .Item(COLUMN_IMPORT_STATUS) = drNew(COLUMN_IMPORT_STATUS).ToString & "Error: " & ex.Message
                .Item(COLUMN_SELECT) = False
            End With
        End Try
    End Sub

    ''' <summary>
    ''' Cloning copies only the schema of the first table in the main form's insert-begin dataset.
    ''' The clone becomes the display dataset's conversion table.
    ''' </summary>
    Private Sub BuildConversionDataSet()
        'get the schema from the ins begin ds
        m_dtConversion = CType(CType(MdiParent, Frm_ImportMain).InsertBeginModelState.HashTable(HashTableKeys.DataSet), DataSet).Tables(0).Clone
        m_dsDisp = New DataSet()
        m_dsDisp.Tables.Add(m_dtConversion)

        ' The GUID column stays in the table but is hidden from display.
        If m_dtConversion.Columns.Contains("GUID") Then
            Display.Properties.ColumnVisible(m_dtConversion.Columns("GUID"), True) = False
        End If
        ' Must run before dependency columns are added: it places Select at ordinal 0 and Status
        ' at 1, and dependency columns are inserted from ordinal 2.
        ProcessConversionTableColumns()
        ProcessConversionTableColumns_AddDependencyColumns()
        'get the ddl tables
        For Each modelTable As DataTable In CType(CType(MdiParent, Frm_ImportMain).InsertBeginModelState.HashTable(HashTableKeys.DataSet), DataSet).Tables
            ' Drop-down tables are recognised by the prefix that DropDownTableName returns for an
            ' empty name. They are copied so that edits to the display set leave the model state
            ' untouched.
            If modelTable.TableName.StartsWith(Display.Properties.DropDownTableName(String.Empty)) Then
                m_dsDisp.Tables.Add(modelTable.Copy)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Needs m_dsFailed from InitFailedDS. DataSet.Tables.Add throws when a table of the same name
    ''' is already present, so this should run once per failed dataset.
    ''' </summary>
    Private Sub AddDropDownToFailedDataSet()
        For Each modelTable As DataTable In m_dsDisp.Tables
            If modelTable.TableName.StartsWith(Display.Properties.DropDownTableName("")) Then
                m_dsFailed.Tables.Add(modelTable.Copy)
            End If
        Next
    End Sub
    Private Sub BuildConversion_PostProcess(ByVal strAction As String)
    End Sub
    Private Function GetSourceDataSortedView_SetDependencyLookupRetrieveAllFlag() As DataView
        ' Comma-separated list of source column names, used as the sort expression of the returned
        ' view.
        Dim strToImport As String = ""
        Dim sourceValRowCount As DataRowCollection
        'Set Action type
        Dim strActionType As String = CType(MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState(HashTableKeys.DataSet).Tables(0).Rows(0).Item(CType(Schema.ImportProject.Fields.Action, Schema.ImportProject.Fields).ToString()).ToString()
        ' The count query is dispatched by name with the action type, and its result comes back in
        ' the same ModelState's DataSet entry.
        Dim m As New Unique.Utilities.ModelState("ImportDependencyQuery.SELECT.Count")
        m.HashTable("ImportExternalData.ActionType") = strActionType
        WinController.TransferControl(m)

        If Not CType(m.HashTable(HashTableKeys.DataSet), DataSet) Is Nothing Then
            If m_dtSourceData Is Nothing Then
                m_dtSourceData = GetSourceDataTable()
            End If
            sourceValRowCount = CType(m.HashTable(HashTableKeys.DataSet), DataSet).Tables(0).Rows
            'clear the lookup count flag table
            m_hstDependencyLookupRetrieveAllFlag = New Hashtable
            'use key import.buildconversion.lookupretrievecountall.importdependency
            For Each drLookupCount As DataRow In sourceValRowCount
                Dim strImportDependency As String = drLookupCount(Common.StateItems.ImportExternalData.DependencyCountTable.Field.ToString).ToString
                ' A true Serializable value marks the dependency as retrieve-all, and its columns
                ' are not added to the sort.
                If CType(drLookupCount(Common.StateItems.ImportExternalData.DependencyCountTable.Serializable.ToString), Boolean) Then
                    m_hstDependencyLookupRetrieveAllFlag(strImportDependency) = True
                Else
                    ' The dependency must have an association that points at an existing source
                    ' column before its filter columns are collected.
                    If m_dtAssoc.Columns.Contains(strImportDependency) AndAlso
                            m_dtAssoc.Rows(0)(strImportDependency) IsNot DBNull.Value AndAlso
                            m_dtSourceData.Columns.Contains(m_dtAssoc.Rows(0)(strImportDependency).ToString) Then
                        For Each strField As String In ImportDependencyDefinition.GetQuery_Fields(strImportDependency)
                            'When querying multiple hierarchies the GUID of the destination is used and omitted from the filter here
                            If strField.EndsWith("GUID") OrElse
                                    strField = ImportDependencyDefinition.GetTranslatedColumnName(strImportDependency) Then
                                Continue For
                            End If
                            ' Duplicates are avoided by wrapping both sides in commas. For
                            ' example, with ",A,B" the check looks for ",B," in ",A,B,", finds it,
                            ' and B is not added again.
                            If m_dtDependency.Columns.Contains(strField) AndAlso
                                    m_dtDependency.Rows(0)(strField) IsNot DBNull.Value AndAlso
                                    m_dtSourceData.Columns.Contains(m_dtDependency.Rows(0)(strField).ToString) AndAlso
                                    Not (strToImport & ",").Contains("," & m_dtDependency.Rows(0)(strField).ToString & ",") Then
                                'for a string dependency
                                strToImport &= "," & m_dtDependency.Rows(0)(strField).ToString
                            ElseIf Not ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strActionType, strField) Is Nothing Then
                                'for an internal dependency
                                If m_dtAssoc.Columns.Contains(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strActionType, strField)) Then
                                    If m_dtAssoc.Rows(0)(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strActionType, strField)) IsNot DBNull.Value AndAlso
                                            m_dtSourceData.Columns.Contains(m_dtAssoc.Rows(0)(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strActionType, strField)).ToString) AndAlso
                                            Not (strToImport & ",").Contains("," & m_dtAssoc.Rows(0)(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strActionType, strField)).ToString & ",") Then
                                        strToImport &= "," & m_dtAssoc.Rows(0)(ImportDependencyDefinition.InternalDependencyLookup_GetColumnNameForLookupColumn(strActionType, strField)).ToString
                                    End If
                                End If
                            End If
                        Next
                        ' The dependency's own associated column is appended last, after its
                        ' filter columns.
                        If Not (strToImport & ",").Contains("," & m_dtAssoc.Rows(0)(strImportDependency).ToString & ",") Then
                            strToImport &= "," & m_dtAssoc.Rows(0)(strImportDependency).ToString
                        End If
                    End If
                End If
            Next

            If Not strToImport = "" Then
                ' Drops the leading comma left by the first append, so ",A,B" becomes "A,B".
                strToImport = strToImport.Substring(1)
            End If
        End If
        ' Sorting by the dependency columns places source rows with equal lookup inputs next to
        ' each other. An empty list leaves rows in table order.
        Return New DataView(m_dtSourceData, "", strToImport, DataViewRowState.CurrentRows)
    End Function
    Private Sub btnRebuild_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRebuild.Click
        ' Only one build runs at a time; the running one must be cancelled first.
        If Me.bgwBuildConversion.IsBusy Then
            DisplayMessage.ShowMessage("Cancel the current build before rebuilding", MsgBoxStyle.Information, "Already Converting")
        Else
            InitBuildConversion()
        End If
    End Sub
    'BGWorker work in thread
    Private Sub bgwBuildConversion_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwBuildConversion.DoWork
        ' Runs on the worker thread, so code reached from here must not touch controls directly;
        ' progress reaches the UI through ProgressChanged.
        BuildConversion()
    End Sub
    Private Sub bgwBuildConversion_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwBuildConversion.ProgressChanged
        ' The first progress event sizes the bar to the source row count, so this setup runs on
        ' the UI thread.
        If m_progressChangedInit Then
            InitProgressBar(m_dtSourceDataRowCount)
            m_progressChangedInit = False
        End If
        'e.ProgressPercentage returns the percentage 0-100% typically, so for us is not exact
        Dim currentIndex As Integer = CType(e.UserState, Integer)
        ' UserState carries the zero-based row index. The bar moves only when the index has
        ' advanced at least m_dtSourceDataRowCountOnePercent rows since the last update. For
        ' example, with a step of 50 and a last index of 100, index 149 is skipped and 150 sets
        ' the bar to 151.
        If currentIndex - m_prevProgressIndex < m_dtSourceDataRowCountOnePercent Then
        Else
            m_prevProgressIndex = currentIndex
            ' Adding one turns the zero-based index into a count of rows processed.
            ProgressBar1.Value = currentIndex + 1
            ProgressBar1.Refresh()
            UpdateStatus()
        End If
    End Sub
    Private Sub bgwBuildConversion_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwBuildConversion.RunWorkerCompleted
        ' The completion event can arrive after the form has been closed, so controls are only
        ' touched while the form still exists.
        If Not Me Is Nothing AndAlso Not Me.IsDisposed Then
            ProgressBar1.Visible = False
            UpdateStatus()
            RefreshGridDefault()
            PauseCancelVisible(False)
            'Release the Memory
            ReclaimMemory(False)
        End If

    End Sub
    Private Sub UpdateStatus()
        ' Success is conversion rows minus counted warnings. For example, 100 source rows with 5
        ' failed and 95 converted, 3 of them counted warnings, show Failed 5, Warning 3, Success
        ' 92, Total 100.
        Me.stbFormStatus.Text = "Conversion Result:   Failed: " & m_dtFailedConversion.Rows.Count &
"   Warning: " & m_noofWarning &
"   Success: " & Me.m_dtConversion.Rows.Count - m_noofWarning &
"   Total: " & m_dtSourceDataRowCount & " records" &
"   Time elapsed: " & GetElapsedTime()

    End Sub
    Private Sub GridGroupBySelectColumn()
        ' Sorts both grids ascending by the Select column; the third argument also groups their
        ' rows by it.
        ugrProjectedData.DisplayLayout.Bands(0).SortedColumns.Add(COLUMN_SELECT, False, True)
        ugrFailed.DisplayLayout.Bands(0).SortedColumns.Add(COLUMN_SELECT, False, True)
    End Sub
    Private Sub GridRemoveGroupBySelectColumn()
        ' Reverses GridGroupBySelectColumn on both grids.
        ugrProjectedData.DisplayLayout.Bands(0).SortedColumns.Remove(COLUMN_SELECT)
        ugrFailed.DisplayLayout.Bands(0).SortedColumns.Remove(COLUMN_SELECT)
    End Sub
    'Merge all ddl source tables in ddl ds into p_destDS
    'try to merge convert ds but any local table in ddl ds 
    Private Sub MergeDropDownTables(ByVal p_isSync As Boolean, ByVal p_dsDisp As DataSet, ByVal ParamArray p_destDS() As DataSet)
        Try
            ' Every drop-down table in each destination dataset is paired with the same-named
            ' table in p_dsDisp.
            Dim ddlName As String = Display.Properties.DropDownTableName(String.Empty)
            For Each ds As DataSet In p_destDS
                For Each dt As DataTable In ds.Tables
                    Dim tableName As String = dt.TableName
                    If tableName.StartsWith(ddlName) Then
                        'sync does merge and delete not in source
                        If p_isSync Then
                            ' When syncing, rows that are absent from the display table are
                            ' removed as well; a plain merge only adds and updates.
                            SyncDataTable(dt, p_dsDisp.Tables(tableName))
                        Else
                            dt.Merge(p_dsDisp.Tables(tableName))
                        End If

                    End If
                Next
            Next
        Catch ex As Exception
            ' Any failure, including a drop-down table missing from p_dsDisp, stops the remaining
            ' merges and is reported without ending the caller's work.
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "Error when populating drop down tables (non-critical error)")
        End Try
    End Sub

    'do not use ds enforce, use lookup table to validate the value against the DB
    Private Sub CustomEnforceUniqueValues(ByVal col As String)
        'there is no check for duplicate conversion except the GUID and the KEY field. So it is possible to import more than one record with the same KEY (CID_Person, X_PersonID).
        Dim dvConv As New DataView(m_dtConversion, "", col, DataViewRowState.CurrentRows)
        'create unique table based on key, check all duplicate values
        For Each drUnique As DataRow In m_dtConversion.DefaultView.ToTable(True, col).Rows
            ' dvConv is sorted by col, so FindRows returns every current row holding each distinct
            ' value from the default view. When a value occurs more than once, all its rows move
            ' to the failed table, including the first. For example, three rows sharing one key
            ' all fail.
            Dim drwvArr As DataRowView() = dvConv.FindRows(drUnique(0))
            If drwvArr.Length > 1 Then
                For i As Integer = 0 To drwvArr.Length - 1
                    'add the view row to the fail 
                    m_dtFailedConversion.Rows.Add(drwvArr(i).Row.ItemArray)
                    ' The uniqueness error is put in front of whatever status the row already
                    ' carried.
                    m_dtFailedConversion.Rows(m_dtFailedConversion.Rows.Count - 1).Item(COLUMN_IMPORT_STATUS) = "Error: " & m_dtConversion.Columns(col).Caption & " (" & col & ") must be unique." & m_dtFailedConversion.Rows(m_dtFailedConversion.Rows.Count - 1).Item(COLUMN_IMPORT_STATUS).ToString
                    m_dtFailedConversion.Rows(m_dtFailedConversion.Rows.Count - 1).Item(COLUMN_SELECT) = False
                    'delete the view row from conversion table
                    drwvArr(i).Row.Delete()
                Next
            End If
        Next
    End Sub

    Private Sub ProcessConversionTableColumns()
        'set the column visible property for the read only columns
        For Each col As DataColumn In m_dtConversion.Columns
            ' Columns without the IsReadOnly property convert to False and are skipped.
            If Not col.ColumnName = "GUID" AndAlso CType(col.ExtendedProperties.Item("IsReadOnly"), Boolean) Then
                ' Read-only columns that accept nulls are hidden. Required ones are shown and made
                ' editable, so a value can be entered for them.
                If col.AllowDBNull Then
                    Display.Properties.ColumnVisible(col, True) = False
                Else
                    Display.Properties.ColumnVisible(col, True) = True
                    Display.Properties.ColumnReadOnly(col) = False
                End If
            End If
        Next
        m_dtConversion.Columns.Add(COLUMN_SELECT, GetType(Boolean))
        m_dtConversion.Columns(COLUMN_SELECT).SetOrdinal(0)
        m_dtConversion.Columns.Add(COLUMN_IMPORT_STATUS, GetType(String))
        m_dtConversion.Columns(COLUMN_IMPORT_STATUS).SetOrdinal(1)
        m_dtConversion.Columns(COLUMN_IMPORT_STATUS).Caption = "Status"

        'add the source data table row number for sorting
        m_dtConversion.Columns.Add(CAIRS_DOTNET_IMPORT_EXTERNAL_DATA_ROW_TRACKER, GetType(Integer))
        m_dtConversion.Columns(CAIRS_DOTNET_IMPORT_EXTERNAL_DATA_ROW_TRACKER).Caption = "S.No"
        ' The default view keeps conversion rows in source-file order through the 1-based tracker.
        m_dtConversion.DefaultView.Sort = CAIRS_DOTNET_IMPORT_EXTERNAL_DATA_ROW_TRACKER
    End Sub

    Private Sub ProcessConversionTableColumns_AddDependencyColumns()
        'add dependency columns
        'to provide the display name and caption for the dependency columns
        If ImportDependencyDefinition.GetDependencyFields(m_ActionKey) Is Nothing Then Exit Sub
        Dim lDependencyFields As ArrayList = ImportDependencyDefinition.GetDependencyFields(m_ActionKey)
        For i As Integer = 0 To lDependencyFields.Count - 1
            ' Each entry is a string array: the column name, then an optional caption. Without a
            ' caption, the name is formatted for display.
            Dim strDependencyField() As String = CType(lDependencyFields(i), String())
            Dim col As New DataColumn(strDependencyField(0))
            m_dtConversion.Columns.Add(col)
            ' Ordinals from 2 upward place the dependency columns directly after Select and
            ' Status, in list order.
            col.SetOrdinal(i + 2)
            If strDependencyField.Length > 1 Then
                col.Caption = strDependencyField(1)
            Else
                col.Caption = Unique.Utilities.StringManip.FormatVariableNameForDisplay(strDependencyField(0))
            End If
            ' Flagged and made read-only, because their values come from lookups rather than from
            ' user edits.
            col.ExtendedProperties.Add(IS_DEPENDENCY_COLUMN, True)
            col.ReadOnly = True
        Next
    End Sub
    Private Sub InitFailedDS()
        ' Must follow BuildConversionDataSet and the column setup so that ItemArray copies from
        ' the conversion table line up with the failed table's columns.
        m_dtFailedConversion = m_dtConversion.Clone()
        m_dsFailed = New DataSet
        m_dsFailed.Tables.Add(m_dtFailedConversion)
        ' Constraints are off so rows rejected for constraint or uniqueness errors can still be
        ' held here.
        m_dsFailed.EnforceConstraints = False
    End Sub


End Class
