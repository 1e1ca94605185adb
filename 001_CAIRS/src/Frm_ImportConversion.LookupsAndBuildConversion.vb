' Builds the import conversion data from an external source query and supplies the lookups that
' turn source text into record GUIDs. InitBuildConversion reads the association, default-value and
' dependency mappings from the association form, clears the per-column view caches, records the
' action and starts bgwBuildConversion. The worker's BuildConversion loads and transforms the
' source rows and fills one new conversion row per source row, column by column. GUID columns are
' resolved either through a drop-down view searched by display text or through a dependency lookup
' table searched by key or by sorted view. A failed lookup records a detailed error and passes a
' match count to ModifyStatus for the row's status text.
Imports ModelStateNames = Unique.CoreBase.DataModelKey.Data
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.SqlClient
Imports Unique.Cairs
Imports Unique.CAIRS.Common.FileSystem
Imports unique.utilities
Imports Unique.CAIRS.ClientFacade
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS.common
Imports Unique.CAIRS.Common.Display
Imports System.ComponentModel
Imports Unique.CAIRS.ClientDB
Imports Unique.CAIRS.Common.Schema

Partial Public Class Frm_ImportConversion
    Inherits FrmGenericEditDetails

#Region "Variables"

    ' FLOW DESCRIPTION
    '
    ' create row in insert mode to begin insert on conversion dataset
    ' assign value on all columns for each row based on mappings 
    ' display row
    ' user may modify the column value on the grid view
    ' save (verify row validity)
    ' row is removed from the insert dataset, and added to the failed dataset when verification fails
    ' row is removed from the failed dataset, and added to the saved on db dataset when verification succeeds

    Protected IS_DEPENDENCY_COLUMN As String = "IS_DEPENDENCY_COLUMN"

    ''' <summary>
    ''' Pause flag and its lock object; the build loop calls CheckPause before each source row.
    ''' </summary>
    Protected m_isPause As Boolean = False
    Protected m_bgwPauseLock As Object = New Object

    ''' <summary>
    ''' Caches the display text built by GetDependencyFieldTextInfo, keyed by column name. Neither
    ''' ReclaimMemory nor RefreshForm clears it, so an entry built once is reused on later builds.
    ''' </summary>
    Private m_hstDepTxtInfo As New Collections.Hashtable

    ''' <summary>
    ''' While True, LoadDetails cancels any running build and starts a new one. It becomes False
    ''' once a build has started, so later LoadDetails calls return True without rebuilding until it
    ''' is set back to True.
    ''' </summary>
    Public Property IsBuildConversion As Boolean = True

    ''' <summary>
    ''' Warning counter, reset to zero just before the source rows are processed.
    ''' </summary>
    Private m_noofWarning As Integer = 0

#End Region

#Region "Dependency lookup"

    ''' <summary>
    ''' Sends an ImportDependencyQuery.SELECT model state through WinController with the action and
    ''' field, then reads back the first table of the returned DataSet and the query text. The query
    ''' is registered with DetailedLookupErrorHelper against that table, so lookup errors reported
    ''' later can show the query that produced the data.
    ''' </summary>
    Private Function GetDependencyLookupDataTable(ByVal ActionKey As String, ByVal ColumnName As String, Optional ByVal hstFilterValues As Hashtable = Nothing) As DataTable
        'Get data for lookup
        Dim modSt As New ModelState("ImportDependencyQuery.SELECT")
        modSt.HashTable("ImportExternalData.ActionType") = ActionKey
        modSt.HashTable("ImportExternalData.DependencyQueryField") = ColumnName

        ' With no filter the DependencyFilter key is not set at all, rather than set to Nothing.
        If hstFilterValues IsNot Nothing Then
            modSt.HashTable("ImportExternalData.DependencyFilter") = hstFilterValues
        End If


        WinController.TransferControl(modSt)


        ' Requires the controller to have put a DataSet with at least one table under this key;
        ' otherwise the cast or Tables(0) throws.
        Dim dtRetrieved As DataTable = CType(modSt.HashTable("ImportExternalData.DataSet"), DataSet).Tables(0)
        Dim strQuery As String = modSt.GetValueFromHash(Of String)("ImportExternalData.DependencyQuery")
        DetailedLookupErrorHelper.AddQuery(dtRetrieved, strQuery)
        Return dtRetrieved
    End Function

#End Region

    ''' <summary>
    ''' Empties the drop-down, reverse-lookup, dependency and dependency-column caches, so the next
    ''' lookups rebuild their views against the newly loaded tables instead of reusing views over
    ''' old ones.
    ''' </summary>
    Private Sub ReclaimMemory(Optional ByVal isClearDependencyDS As Boolean = False)
        m_hstDDLView.Clear()
        m_hstReverseLookupDDLView.Clear()
        m_hstDependency.Clear()
        m_hstDependencyViewColumnNames.Clear()

        GC.Collect()
    End Sub

    ''' <summary>
    ''' Clears only the dependency cache; the null check lets it be called before the constructor's
    ''' hashtables exist.
    ''' </summary>
    Public Sub ClearCache()
        If Not m_hstDependency Is Nothing Then
            m_hstDependency.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Finds the drop-down table for the column in the InsertBeginModelState data set and throws if
    ''' it is missing. The view is sorted on DataVALUE, so LookupDDL's FindRows searches by display
    ''' text. It is built on the first call and cached per column until ReclaimMemory or RefreshForm
    ''' clears it.
    ''' </summary>
    Private Function GetDDLView(ByVal ColName As String) As DataView
        Dim ds As DataSet = CType(CType(MdiParent, Frm_ImportMain).InsertBeginModelState.HashTable("DataSet"), DataSet)

        If Not ds.Tables.Contains(Display.Properties.DropDownTableName(ColName)) Then
            Throw New Exception("Drop down table not loaded for '" & ColName & "'")
        End If

        If m_hstDDLView(ColName) Is Nothing Then m_hstDDLView(ColName) = New DataView(ds.Tables(Display.Properties.DropDownTableName(ColName)), "", "DataVALUE", DataViewRowState.CurrentRows)

        Return CType(m_hstDDLView(ColName), DataView)
    End Function


    ''' <summary>
    ''' Reads from m_dsDisp rather than the insert data set, sorts on ValueKEY so a GUID can be
    ''' searched, and returns Nothing instead of throwing when the drop-down table is absent.
    ''' </summary>
    Private Function GetReverseLookupDDLView(ByVal ColName As String) As DataView
        Dim ds As DataSet = Me.m_dsDisp
        If Not ds.Tables.Contains(Display.Properties.DropDownTableName(ColName)) Then
            Return Nothing
        End If

        If m_hstReverseLookupDDLView(ColName) Is Nothing Then
            m_hstReverseLookupDDLView(ColName) = New DataView(ds.Tables(Display.Properties.DropDownTableName(ColName)), "", "ValueKEY", DataViewRowState.CurrentRows)
        End If

        Return CType(m_hstReverseLookupDDLView(ColName), DataView)
    End Function

    ''' <summary>
    ''' Maps a stored key back to its display text. It returns the DataVALUE of the first row whose
    ''' ValueKEY equals guid, or Nothing when the table is missing or nothing matches.
    ''' </summary>
    Private Function ReverseLookupDDL(ByVal guid As Object, ByVal ColName As String) As Object
        Dim ds As DataSet = Me.m_dsDisp
        If Not ds.Tables.Contains(Unique.CAIRS.Common.Display.Properties.DropDownTableName(ColName)) Then
            Return Nothing
        End If

        Dim viewDDL As DataView = GetReverseLookupDDLView(ColName)

        Dim drvResults As DataRowView() = viewDDL.FindRows(guid)
        If Not drvResults Is Nothing AndAlso drvResults.Length > 0 Then
            Return drvResults(0)("DataVALUE")
        End If

        Return Nothing
    End Function
    ''' <summary>
    ''' Resolves a dependent column to a GUID from its lookup table. The action comes from the first
    ''' row of the details data set, and GetDependencyLookupDTDV supplies the table and its view.
    ''' Errors go to AddDetailedError and a count to ModifyStatus, with the last argument set to
    ''' True as the dependency variant.
    ''' </summary>
    Private Function LookupDependency(ByVal hst As Hashtable, ByVal col As String, ByVal FilterHashtableKey As String, Optional ByRef status As Object = Nothing, Optional ByVal LookupValue As String = "") As Object
        Dim lstr_ACtionPull As String = CType(CType(CType(MdiParent, Frm_ImportMain).FrmDetails.ModelState.HashTable(ModelStateNames.DataSet), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Action.ToString), String)

        Dim hashDependencyLookup As Hashtable = GetDependencyLookupDTDV(lstr_ACtionPull, col, FilterHashtableKey, hst)
        Dim dtDependencyLookup As DataTable = CType(hashDependencyLookup(DEPENDENCY_LOOKUP_DATATABLE), DataTable)

        Dim arrLookupValues As New ArrayList
        Dim dvDependency As DataView = CType(hashDependencyLookup(DEPENDENCY_LOOKUP_DATAVIEW), DataView)

        ' Only the counts are compared, not the key names. For example, with primary key (Code,
        ' SystemGUID) and a filter holding both, Find receives {hst("Code"), hst("SystemGUID")} in
        ' primary-key order.
        If hst.Count = dtDependencyLookup.PrimaryKey.Length Then
            ' this implies all the fields contained in the filter hashtable are primary keys
            ' and the fields contained in the filter hashtable contains all the needed fields to find the lookup data
            Dim drFound As DataRow

            For Each dc As DataColumn In dtDependencyLookup.PrimaryKey
                arrLookupValues.Add(hst(dc.ColumnName))
            Next
            Try
                ' FormatException means a filter value could not be converted to the key column's
                ' type; that case reports -1, while a clean miss reports 0.
                drFound = dtDependencyLookup.Rows.Find(arrLookupValues.ToArray)
            Catch ex As FormatException
                AddDetailedError(dtDependencyLookup, hst, m_dtConversion.Columns(col))
                ModifyStatus(status, -1, LookupValue, m_dtConversion.Columns(col), True)
                Return Nothing
            End Try
            If Not drFound Is Nothing Then
                Return drFound("GUID")
            Else
                AddDetailedError(dtDependencyLookup, hst, m_dtConversion.Columns(col))
                ModifyStatus(status, 0, LookupValue, m_dtConversion.Columns(col), True)
                Return Nothing
            End If
        Else

            ' Without a sorted view the method returns Nothing and records neither an error nor a
            ' status.
            If Not dvDependency Is Nothing AndAlso dvDependency.Sort <> "" Then
                ' this implies all the fields contained in the filter hashtable doesn't contains all the primary keys
                ' OR the fields contained in the filter hashtable doesn't contains all the needed fields to find the lookup data
                Dim drvFound() As DataRowView

                ' There may be dependency columns: these are additional fields
                ' e.g. action: m_AccountingCodeAssetMaintTrade
                ' m_AccountingSystemAccountingSystem is a dependency for m_AccountingCodeDescriptor
                Dim arrDependencyColumnNames() As String = CType(m_hstDependencyViewColumnNames(col), String())

                ' Builds the search key in the order of the names cached for the column, which
                ' must match the view's sort columns. Guid-typed columns and names missing from
                ' the filter are searched as DBNull. For example, {Descriptor, SystemGUID} becomes
                ' {hst("Descriptor"), DBNull.Value}.
                For Each depCol As String In arrDependencyColumnNames
                    If Not dtDependencyLookup.Columns(depCol).DataType Is GetType(Guid) AndAlso hst.ContainsKey(depCol) Then
                        arrLookupValues.Add(hst(depCol))
                    Else
                        arrLookupValues.Add(DBNull.Value)
                    End If
                Next
                Try
                    drvFound = dvDependency.FindRows(arrLookupValues.ToArray)
                Catch ex As FormatException
                    AddDetailedError(dvDependency, hst, m_dtConversion.Columns(col))
                    ModifyStatus(status, -1, LookupValue, m_dtConversion.Columns(col), True)
                    Return Nothing
                End Try
                ' Only a single match is accepted; zero or several matches are both errors, and
                ' the match count is passed as the status value.
                If drvFound Is Nothing OrElse drvFound.Length = 0 OrElse drvFound.Length > 1 Then
                    AddDetailedError(dvDependency, hst, m_dtConversion.Columns(col))
                    ModifyStatus(status, drvFound.Length, LookupValue, m_dtConversion.Columns(col), True)
                    Return Nothing
                Else
                    Dim dr As DataRowView = drvFound(0)
                    Return dr("GUID")
                End If
            Else
                Return Nothing
            End If
        End If
    End Function

    ''' <summary>
    ''' Looks the text up in the column's DataVALUE-sorted drop-down view and returns ValueKEY only
    ''' when exactly one row matches. For example, text matching two rows reports a count of 2 and
    ''' returns Nothing; the last argument False marks a drop-down lookup rather than a dependency
    ''' one.
    ''' </summary>
    Private Function LookupDDL(ByVal Val As String, ByVal ColName As String, Optional ByRef status As Object = Nothing, Optional ByVal LookupValue As String = "") As Object
        Dim viewDDL As DataView = GetDDLView(ColName)

        Dim drvResults As DataRowView() = viewDDL.FindRows(Val)
        If Not drvResults Is Nothing AndAlso drvResults.Length = 1 Then
            Return drvResults(0).Row("ValueKEY")
        Else
            AddDetailedError(viewDDL, Val, m_dtConversion.Columns(ColName))
            ModifyStatus(status, drvResults.Length, Val, m_dtConversion.Columns(ColName), False)
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Builds a comma-separated list of display names for the fields of the column's dependency
    ''' query and caches it per column. A field that has a custom name for the action is shown by
    ''' that name, and is skipped when that name ends in GUID or equals the translated column name;
    ''' fields without a custom name are always listed. The leading comma is stripped, so fields A
    ''' and B give "A,B", and no fields give "".
    ''' </summary>
    Private Function GetDependencyFieldTextInfo(ByVal col As String) As String
        Dim strDependencyTextInfo As String = CStr(m_hstDepTxtInfo(col))
        If strDependencyTextInfo Is Nothing Then
            Dim strAction As String = DirectCast(CType(Me.MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState(ModelStateNames.DataSet), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Action.ToString).ToString
            Dim arrFields As String() = ImportDependencyDefinition.GetQuery_Fields(col)

            For Each strField As String In arrFields
                Dim strFieldText As String = strField
                If ImportDependencyDefinition.GetQuery_CustomFields(strAction, col)(strField) IsNot Nothing Then
                    strFieldText = ImportDependencyDefinition.GetQuery_CustomFields(strAction, col)(strField).ToString

                    If strFieldText.EndsWith("GUID") Then Continue For
                    If strFieldText = ImportDependencyDefinition.GetTranslatedColumnName(col) Then Continue For

                End If
                strDependencyTextInfo &= "," & StringManip.FormatVariableNameForDisplay(strFieldText)
            Next strField
            If String.IsNullOrEmpty(strDependencyTextInfo) Then
                strDependencyTextInfo = ""
            Else
                strDependencyTextInfo = strDependencyTextInfo.Substring(1)
            End If

            m_hstDepTxtInfo.Add(col, strDependencyTextInfo)
        End If
        Return strDependencyTextInfo
    End Function

    ''' <summary>
    ''' Creates the lookup caches here so ReclaimMemory, RefreshForm and ClearCache can call Clear
    ''' on them; the pause and cancel controls stay hidden until a build starts.
    ''' </summary>
    Public Sub New()
        MyBase.New(Nothing, Nothing, Nothing, Nothing, Nothing, False)

        InitializeComponent()

        Displays.ApplyStandardGridAppearance(ugrProjectedData, False)
        Displays.ApplyStandardGridAppearance(ugrSavedData, False)
        Displays.ApplyStandardGridAppearance(ugrFailed, False)

        m_hstDependency = New Hashtable
        m_hstDDLView = New Hashtable
        m_hstReverseLookupDDLView = New Hashtable
        m_hstDependencyViewColumnNames = New Hashtable

        stbFormStatus.Visible = True
        PauseCancelVisible(False)
    End Sub

    ''' <summary>
    ''' Unlike ReclaimMemory, this leaves m_hstDependencyViewColumnNames filled.
    ''' </summary>
    Public Sub RefreshForm()
        ClearCache()
        m_hstDDLView.Clear()
        m_hstReverseLookupDDLView.Clear()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Ignores the parent record, and turns any exception from the load into an error form and a
    ''' False result.
    ''' </summary>
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As Guid, ByVal parentRecord As Guid) As Boolean
        Try
            Return LoadDetails(detailRecordGuid)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Exclamation, "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' DoCancel(True) runs before the new build so a running worker is stopped first. A start that
    ''' is refused leaves IsBuildConversion True, so the next call retries.
    ''' </summary>
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As Guid) As Boolean
        Dim isLoaded As Boolean = True
        If IsBuildConversion Then
            DoCancel(True)
            isLoaded = InitBuildConversion()
            IsBuildConversion = Not isLoaded
        End If
        Return isLoaded
    End Function

    ''' <summary>
    ''' Unbinds all three grids before the worker starts filling the tables they showed.
    ''' </summary>
    Private Sub RemoveGridSource()
        ugrProjectedData.DataSource = Nothing
        ugrFailed.DataSource = Nothing
        ugrSavedData.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' The drop-down tables are merged before binding so that all three grids receive them.
    ''' </summary>
    Private Sub RefreshGridDefault()
        MergeDropDownTables(False, m_dsDisp, New DataSet() {m_dsFailed, m_dsSaved})
        RefreshGrid(m_dsDisp, m_dsFailed, m_dsSaved)
    End Sub

    ''' <summary>
    ''' Each DataSource is set before its layout is changed, because Bands(0).Columns exist only
    ''' after binding. The failed grid's status column can be selected but not edited, and the saved
    ''' grid hides the select and status columns.
    ''' </summary>
    Private Sub RefreshGrid(ByVal p_dsDisp As DataSet, ByVal p_dsFailed As DataSet, ByVal p_dsSaved As DataSet)
        Dim disp As New Displays

        ugrProjectedData.DataSource = p_dsDisp
        disp.SetExtendedProperties(p_dsDisp, ugrProjectedData, False, 0, False, Nothing, 0)

        ugrFailed.DataSource = p_dsFailed
        disp.SetExtendedProperties(p_dsFailed, ugrFailed, False, 0, False, Nothing, 0)
        ugrFailed.DisplayLayout.Bands(0).Columns(COLUMN_IMPORT_STATUS).CellActivation = Activation.ActivateOnly

        ugrSavedData.DataSource = p_dsSaved
        disp.SetExtendedProperties(p_dsSaved, ugrSavedData, False, 0, False, Nothing, 0)
        ugrSavedData.DisplayLayout.Bands(0).Columns(COLUMN_SELECT).Hidden = True
        ugrSavedData.DisplayLayout.Bands(0).Columns(COLUMN_IMPORT_STATUS).Hidden = True

        ugrProjectedData.Refresh()
        ugrFailed.Refresh()
        ugrSavedData.Refresh()
    End Sub

    ''' <summary>
    ''' Resets the bar to zero with the given maximum and makes it visible.
    ''' </summary>
    Private Sub InitProgressBar(ByVal max As Integer)
        ProgressBar1.Visible = True
        ProgressBar1.Maximum = max
        ProgressBar1.Value = 0
    End Sub

    Private Sub ugrProjectedData_AfterCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs) Handles ugrProjectedData.AfterCellUpdate
        ' The grid row's bound DataRow is used, and the grid column index is used directly as
        ' the DataTable column index. An emptied cell becomes DBNull where allowed, and
        ' otherwise the edit is cancelled.
        Dim drCell As DataRow = CType(e.Cell.Row.ListObject, DataRowView).Row
        If drCell(e.Cell.Column.Index) IsNot GetType(DBNull) AndAlso drCell(e.Cell.Column.Index).ToString = "" Then
            If m_dtConversion.Columns(e.Cell.Column.Index).AllowDBNull Then
                drCell(e.Cell.Column.Index) = DBNull.Value
            Else
                DisplayMessage.ShowMessage(Me, m_dtConversion.Columns(e.Cell.Column.Index).Caption & " cannot be empty", "Required Field", ExceptionMessageBoxSymbol.Exclamation, ExceptionMessageBoxButtons.OK)
                drCell.CancelEdit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same rule as the projected grid, applied to the failed grid with AllowDBNull and caption
    ''' taken from m_dtFailedConversion. The grid column index must line up with the DataTable
    ''' column index.
    ''' </summary>
    Private Sub ugrFailed_AfterCellUpdate(ByVal sender As Object, ByVal e As CellEventArgs) Handles ugrFailed.AfterCellUpdate
        Dim drCell As DataRow = CType(e.Cell.Row.ListObject, DataRowView).Row
        If drCell(e.Cell.Column.Index) IsNot GetType(DBNull) AndAlso drCell(e.Cell.Column.Index).ToString = "" Then
            If m_dtFailedConversion.Columns(e.Cell.Column.Index).AllowDBNull Then
                drCell(e.Cell.Column.Index) = DBNull.Value
            Else
                DisplayMessage.ShowMessage(Me, m_dtFailedConversion.Columns(e.Cell.Column.Index).Caption & " cannot be empty", "Required Field", ExceptionMessageBoxSymbol.Exclamation, ExceptionMessageBoxButtons.OK)
                drCell.CancelEdit()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only rows with a non-empty import status are changed; rows with an empty status keep their
    ''' selection.
    ''' </summary>
    Private Sub chkInclWarningRows_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkInclWarningRows.CheckedChanged
        For Each dr As DataRow In m_dtConversion.Rows
            If dr(COLUMN_IMPORT_STATUS).ToString <> "" Then
                If chkInclWarningRows.Checked Then
                    dr(COLUMN_SELECT) = True
                Else
                    dr(COLUMN_SELECT) = False
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the conversion rows as an organisation tree, using the ID, parent ID, name and peer
    ''' columns; the form is opened without blocking this one.
    ''' </summary>
    Private Sub btnOrganizationTreeView_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOrganizationTreeView.Click
        Dim frmTree As New Frm_ImportOrganizationTree
        frmTree.DataSource = m_dtConversion
        frmTree.IDColumn = m_dtConversion.Columns(ImportHelper.Constants.Organization.ID.ToString)
        frmTree.ParentIDColumn = m_dtConversion.Columns(ImportHelper.Constants.Organization.ParentID.ToString)
        frmTree.NodeColumn = m_dtConversion.Columns(Unique.CAIRS.Common.Schema.OrgData.Fields.OrgName.ToString)
        frmTree.PeerColumn = m_dtConversion.Columns(ImportHelper.Constants.Organization.Peer.ToString)
        frmTree.Show()
    End Sub

    ''' <summary>
    ''' Time since m_initTime, which BuildConversion sets at the start of each build, as TimeSpan
    ''' text.
    ''' </summary>
    Private Function GetElapsedTime() As String
        Return (DateTime.Now - m_initTime).ToString
    End Function

    ''' <summary>
    ''' Connection string, query and action all come from the first row of the details data set. The
    ''' connection is closed in Finally even if Fill throws, and the filled table is passed through
    ''' CustomDataTransform for the action.
    ''' </summary>
    Private Function GetSourceDataTable() As DataTable
        Dim ds As DataSet = CType(CType(MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState("DataSet"), DataSet)
        Dim strConnection As String = ds.Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.ConnString.ToString).ToString
        Dim strQuery As String = ds.Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Query.ToString).ToString
        Dim strAction As String = ds.Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Action.ToString).ToString

        Dim dbHelper As New ClientDB.ClientDBHelper(strConnection)
        dbHelper.OpenConnection()
        Dim dtSource As New DataTable
        Try
            dbHelper.Fill(strQuery, dtSource)
        Finally
            dbHelper.CloseConnection()
        End Try

        Return CustomDataTransform(dtSource, strAction)
    End Function

    ''' <summary>
    ''' Returns False without starting anything when the association form is absent or its mandatory
    ''' fields are unfilled. The caches, the action key and the progress state are all set before
    ''' RunWorkerAsync because the worker reads them. True means the worker was started, not that
    ''' the build finished.
    ''' </summary>
    Private Function InitBuildConversion() As Boolean
        If CType(MdiParent, Frm_ImportMain).FrmAssociation Is Nothing Then Return False
        If Not CType(MdiParent, Frm_ImportMain).FrmAssociation.IsMandatoryFilled(True) Then Return False

        m_dtAssoc = CType(MdiParent, Frm_ImportMain).FrmAssociation.GridAssociation
        m_dtDefault = CType(MdiParent, Frm_ImportMain).FrmAssociation.GridDefaultValue
        m_dtDependency = CType(MdiParent, Frm_ImportMain).FrmAssociation.GridDependencyAssociation
        ' An empty table keeps the Columns.Contains checks in BuildConversion_ProcessRow from
        ' failing on Nothing.
        If m_dtDependency Is Nothing Then m_dtDependency = New DataTable

        m_DetailedLookupErrorHelper = Nothing

        ' Only the Organization action loads the organisation tree data set, and it is switched to
        ' case-sensitive comparison.
        If CType(CType(MdiParent, Frm_ImportMain).FrmDetails.amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Action.ToString).ToString = "Organization" Then
            m_dsOrganizationTree = CType(CType(MdiParent, Frm_ImportMain).FrmAssociation.amcDefaultValues.ModelState.HashTable("OrganizationTree_Dataset"), DataSet)
            If m_dsOrganizationTree IsNot Nothing Then m_dsOrganizationTree.CaseSensitive = True
        End If

        ReclaimMemory(True)

        m_ActionKey = CType(CType(MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Action.ToString).ToString

        m_progressChangedInit = True
        m_prevProgressIndex = 0
        RemoveGridSource()
        btnViewDetailedLookupErrors.Enabled = IsDetailedLookupErrorEnabled
        PauseCancelVisible(True)
        InitBuildConversion_Action(m_ActionKey)

        stbFormStatus.Text = "Started building the conversion data ..."
        bgwBuildConversion.RunWorkerAsync()
        Return True
    End Function

    ''' <summary>
    ''' Only the Organization action has extra UI: the tree view button.
    ''' </summary>
    Private Sub InitBuildConversion_Action(ByVal strAction As String)
        Select Case strAction
            Case "Organization"
                btnOrganizationTreeView.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Only WorkOrder.ImportComponentKey has a pre-processing step; other actions fall through.
    ''' </summary>
    Private Sub BuildConversion_PreProcess(ByVal strAction As String)
        Select Case strAction
            Case "WorkOrder.ImportComponentKey"
                BuildConversion_PreProcess_WorkOrderComponent()
        End Select
    End Sub

    ''' <summary>
    ''' Edits the first association row so that SetMainGUID uses the source column mapped to
    ''' SetNumber, and CircuitGUID uses the source column mapped to CircuitName. Each GUID is then
    ''' resolved from the same source text as its name column.
    ''' </summary>
    Private Sub BuildConversion_PreProcess_WorkOrderComponent()
        Dim woComponent As New ImportExternalDataViews.WorkOrderComponent
        Dim drAssoc As DataRow = m_dtAssoc.Rows(0)

        drAssoc(woComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.WorkOrderGUID)) = drAssoc(woComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.WorkOrderGUID))
        drAssoc(woComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.SetMainGUID)) = drAssoc(woComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.SetNumber))
        drAssoc(woComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.CircuitGUID)) = drAssoc(woComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.CircuitName))
        drAssoc(woComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.WorkOrderGUID)) = drAssoc(woComponent.Fn(ImportExternalDataViews.WorkOrderComponent.Fields.WorkOrderGUID))
    End Sub

    ''' <summary>
    ''' Progress steps are derived with CInt, which rounds halves to even. For example, 250 rows
    ''' give 2.5, so the one-percent step is 2 and the ten-percent step is 20; 50 rows give 0.5, so
    ''' the one-percent step is 0.
    ''' </summary>
    Private Function BuildConversion() As Boolean
        Dim drNew As DataRow = Nothing

        m_initTime = DateTime.Now
        m_dtSourceData = GetSourceDataTable()
        m_dtSourceDataRowCount = m_dtSourceData.Rows.Count
        m_dtSourceDataRowCountOnePercent = CInt(m_dtSourceDataRowCount / 100)
        m_dtSourceDataRowCountTenPercent = CInt(m_dtSourceDataRowCount / 100) * 10

        ' The conversion data set, the dependency drop-downs and the failed data set must exist,
        ' and the association must be pre-processed, before the display set is copied and rows are
        ' built.
        BuildConversionDataSet()
        InitializeDropDownForDependencyFields()
        InitFailedDS()
        BuildConversion_PreProcess(m_ActionKey)

        ' The saved data set starts as a copy of the display set, including its other tables, with
        ' only the first table emptied.
        m_dsSaved = m_dsDisp.Copy
        m_dsSaved.Tables(0).Rows.Clear()

        AddDropDownToFailedDataSet()

        Try
            Dim ds As DataSet = CType(CType(MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState("DataSet"), DataSet)
            Dim strConnection As String = ds.Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.ConnString.ToString).ToString
            Dim strQuery As String = ds.Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Query.ToString).ToString
            Dim strAction As String = ds.Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Action.ToString).ToString

            m_noofWarning = 0

            ' Rows are processed in the order of this sorted view, not the order the query
            ' returned them.
            Dim dvSortedSourceData As DataView = GetSourceDataSortedView_SetDependencyLookupRetrieveAllFlag()
            For i As Integer = 0 To dvSortedSourceData.Count - 1
                ' Cancellation or disposal of the form between rows ends the build with False and
                ' skips post-processing.
                If bgwBuildConversion.CancellationPending OrElse Me Is Nothing OrElse Me.IsDisposed Then Return False

                CheckPause()

                Dim drSrc As DataRow = dvSortedSourceData(i).Row
                BuildConversion_ProcessRow(drNew, drSrc, dvSortedSourceData, strAction, i)
            Next

            BuildConversion_PostProcess(strAction)
            m_dtSourceData = Nothing
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Exclamation, "")
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Fills one conversion row. The GUID column gets a fresh GUID, and the select and tracker
    ''' columns are left alone. A dependency column copies the raw source value named in the first
    ''' row of m_dtDependency. A mapped column with both a mapping and a source value is resolved as
    ''' a Guid, a drop-down value or a plain value; a mapped column missing either gets the default
    ''' path. Columns with no association entry stay unset.
    ''' </summary>
    Private Sub BuildConversion_ProcessRow(ByRef drNew As DataRow, ByVal drSrc As DataRow, ByVal dvSortedSourceData As DataView, ByVal strAction As String, ByVal i As Integer)
        drNew = m_dtConversion.NewRow
        Dim guidVal As Object = Nothing

        For Each dcConv As DataColumn In m_dtConversion.Columns
            ' Returning here skips BuildConversion_AddRow, so a row interrupted by cancellation is
            ' never added.
            If bgwBuildConversion.CancellationPending OrElse Me Is Nothing OrElse Me.IsDisposed Then Return

            If dcConv.ColumnName = "GUID" Then
                drNew(dcConv) = Guid.NewGuid
            Else
                If dcConv.ColumnName = COLUMN_SELECT OrElse dcConv.ColumnName = CAIRS_DOTNET_IMPORT_EXTERNAL_DATA_ROW_TRACKER Then
                    Continue For
                End If

                ' Starts the status as empty text, because later lookups append messages to it.
                If dcConv.ColumnName = COLUMN_IMPORT_STATUS Then
                    drNew(dcConv) = ""
                ElseIf dcConv.ExtendedProperties.Contains(IS_DEPENDENCY_COLUMN) AndAlso CBool(dcConv.ExtendedProperties(IS_DEPENDENCY_COLUMN)) Then
                    If m_dtDependency IsNot Nothing AndAlso m_dtDependency.Columns.Contains(dcConv.ColumnName) AndAlso drSrc.Table.Columns.Contains(m_dtDependency.Rows(0)(dcConv.ColumnName).ToString) Then
                        drNew(dcConv) = drSrc(m_dtDependency.Rows(0)(dcConv.ColumnName).ToString)
                    End If
                Else
                    If m_dtAssoc.Columns.Contains(dcConv.ColumnName) Then
                        If Not String.IsNullOrEmpty(StringManip.ObjectToString(m_dtAssoc.Rows(0)(dcConv.ColumnName))) AndAlso Not String.IsNullOrEmpty(StringManip.ObjectToString(drSrc(m_dtAssoc.Rows(0)(dcConv.ColumnName).ToString))) Then
                            If dcConv.DataType Is GetType(Guid) Then
                                BuildConversion_ResolveGuid(drNew, drSrc, dcConv, guidVal, strAction)
                                BuildConversion_AssignGuidOrDefault(drNew, dcConv, guidVal)
                            ElseIf Display.Properties.ColumnIsDropdown(dcConv) AndAlso CType(CType(MdiParent, Frm_ImportMain).InsertBeginModelState.HashTable("DataSet"), DataSet).Tables.Contains(Display.Properties.DropDownTableName(dcConv.ColumnName)) Then
                                BuildConversion_NonGuidDropdown(drNew, drSrc, dcConv)
                            Else
                                BuildConversion_NonGuidAssign(drNew, drSrc, dcConv)
                            End If
                        Else
                            BuildConversion_NoAssociation_AssignDefault(drNew, dcConv)
                        End If
                    End If
                End If
            End If

            ' Progress is reported once per column, with the source row index as the user state
            ' and a percentage of 0.
            bgwBuildConversion.ReportProgress(0, i)
        Next

        BuildConversion_AddRow(drNew, drSrc)
    End Sub

    ''' <summary>
    ''' Fields declared as dependent go through the dependency hashtable lookup. Other fields are
    ''' looked up by display text only when the source value is a String; any other type leaves the
    ''' column unresolved and appends an explanation to the status. drNew(COLUMN_IMPORT_STATUS) is a
    ''' property, so passing it ByRef writes any status change made by LookupDDL back into the row
    ''' after the call.
    ''' </summary>
    Private Sub BuildConversion_ResolveGuid(ByRef drNew As DataRow, ByVal drSrc As DataRow, ByVal dcConv As DataColumn, ByRef guidVal As Object, ByVal strAction As String)
        If ImportDependencyDefinition.IsDependentField(strAction, dcConv.ColumnName) Then
            BuildConversion_DependencyLookupHashtable(drNew, drSrc, dcConv, guidVal, strAction)
        Else
            If TypeOf drSrc(m_dtAssoc.Rows(0)(dcConv.ColumnName).ToString) Is String Then
                guidVal = LookupDDL(drSrc(m_dtAssoc.Rows(0)(dcConv.ColumnName).ToString).ToString, dcConv.ColumnName, drNew(COLUMN_IMPORT_STATUS), CStr(drSrc(m_dtAssoc.Rows(0)(dcConv.ColumnName).ToString)))
            Else
                drNew(COLUMN_IMPORT_STATUS) = drNew(COLUMN_IMPORT_STATUS).ToString & dcConv.Caption & " (" & dcConv.ColumnName & ") was nullified because it was not mapped to a column containing string or compatible values." & vbCrLf
            End If
        End If
    End Sub

End Class
