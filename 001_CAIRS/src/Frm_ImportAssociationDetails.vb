' Lets the user map the columns of an external source query onto the columns of an import
' destination table, and keep default values and dependency mappings alongside. LoadDetails reads
' the connection string, query and action from the parent form's project row. It fetches the
' source's column list with a schema-only query and builds three grids that share this form's
' model state: associations, dependency associations and default values. Saved associations are
' fetched once per form instance and used to prefill the grids; otherwise matching names are
' auto-mapped. SaveData checks required fields against a snapshot of the destination schema and
' writes the associations back through the controller.
Imports Unique.CoreBase.Business.Common
Imports Unique.CoreBase.Business
Imports Unique.CoreBase.Presentation
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Public Class Frm_ImportAssociationDetails
    Inherits FrmGenericEditDetails
    Implements IStandardDataForm

#Region "Constructor"

    ''' <summary>
    ''' Takes the insert-begin key that selects the import action, which later picks the
    ''' action-specific reshaping of the destination dataset, and passes only the key and the delete
    ''' callback to the base form.
    ''' </summary>
    Public Sub New(ByVal InsertBeginKey As String, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        MyBase.New(InsertBeginKey, Nothing, Nothing, Nothing, deleteFunction, False)

        m_ActionInsertBeginKey = InsertBeginKey

        InitializeComponent()

        ' Runs after InitializeComponent, because the derived sub-form control only exists once
        ' the designer code has built it.
        amcDetails = amcSubFormDerived

    End Sub
#End Region

#Region "Declarations"
    ''' <summary>
    ''' Saved source-to-destination field mappings for the project; stays Nothing until the first
    ''' full load, which then fetches it once.
    ''' </summary>
    Dim m_dtSaved_FieldAssoc As DataTable
    ''' <summary>
    ''' Saved dependency mappings, filled in the same fetch as the field mappings.
    ''' </summary>
    Dim m_dtSaved_DependencyAssoc As DataTable
    ''' <summary>
    ''' Cache of the source query's columns, with caption in DataVALUE and column name in ValueKEY;
    ''' rebuilt only when a refresh is requested.
    ''' </summary>
    Dim m_dtExtCol As DataTable
    ''' <summary>
    ''' Copy of the destination table taken before its required columns are relaxed to allow nulls,
    ''' so the original required flags survive for validation.
    ''' </summary>
    Dim m_dtOriginal As DataTable

    ''' <summary>
    ''' Connection string and query from the last successful load; if both are unchanged, a
    ''' non-refresh load can skip the rebuild.
    ''' </summary>
    Dim m_prevConnString As String
    Dim m_prevQuery As String

    Dim m_ActionInsertBeginKey As String

#End Region

#Region "Overrides"


    ''' <summary>
    ''' Exports the three grids under fixed titles, in the order dependency, field association,
    ''' default values.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(amcDependency, "Dependency Association"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(amcDetails, "External Src Field Association"))
        lstExport.Add(New ControlUtilities.Export.ExportableObject(amcDefaultValues, "Default Values"))
    End Sub

    Protected Overrides Sub LoadDetails_BuildModel()

        MyBase.LoadDetails_BuildModel()

        ' These flags are added after the base model is built, so they ride on the same model
        ' state that the controller receives.
        Me.m_modelState.HashTable.Add("CustomDropDown", True)
        Me.m_modelState.HashTable.Add("ImportExternalData.CallerIsAssociationScreen", True)
        ' The action type is read from the first row of the parent form's project dataset, not
        ' from this form's own state.
        Me.m_modelState.HashTable.Add("ImportExternalData.ActionType", CType(CType(Me.MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Action.ToString))

    End Sub

    ''' <summary>
    ''' The parent record is ignored; this overload delegates to the single-argument load.
    ''' </summary>
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid, ByVal parentRecord As System.Guid) As Boolean
        Return Me.LoadDetails(detailRecordGuid)
    End Function

    ''' <summary>
    ''' Runs a non-refresh load and turns any exception into an error dialog and a False result, so
    ''' callers never see the exception.
    ''' </summary>
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid) As Boolean
        Dim bIsLoaded As Boolean

        Try
            bIsLoaded = Me.LoadDetails(detailRecordGuid, False)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try

        Return bIsLoaded
    End Function

    ''' <summary>
    ''' Builds all three grids in a fixed order. The source columns come first because the saved
    ''' mappings and auto-mapping both need them. The destination snapshot is taken before required
    ''' columns are relaxed, and the default-value row is added last.
    ''' </summary>
    Public Overloads Function LoadDetails(ByVal detailRecordGuid As System.Guid, ByVal refresh As Boolean) As Boolean

        Dim strCurrConnection As String = CType(CType(Me.MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.ConnString.ToString).ToString()
        Dim strCurrQuery As String = CType(CType(Me.MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Query.ToString).ToString()

        ' Skips all work when neither the project's connection string nor its query changed since
        ' the last load, unless refresh is True; it still reports success.
        If Not refresh AndAlso m_prevConnString = strCurrConnection AndAlso m_prevQuery = strCurrQuery Then Return True

        ' Build columns second, if the connection or query had changed
        If GetSourceColumnDataTable(True) Is Nothing Then Return False
        ' The remembered connection and query are updated only after the column fetch succeeds, so
        ' a failed fetch is retried on the next load.
        m_prevConnString = strCurrConnection
        m_prevQuery = strCurrQuery

        ' Saved mappings are fetched only on the first load of this instance; later loads reuse
        ' the same tables even when the query changes.
        If m_dtSaved_FieldAssoc Is Nothing Then
            LoadSavedAssociations()
        End If

        ' Kept False until the end, so any early return below reports an unloaded form.
        m_isLoaded = False

        m_guidDetails = detailRecordGuid
        m_parentSearchGuid = Guid.Empty

        LoadDetails_BuildModel()

        Me.m_modelState.HashTable.Add("ImportExternalData.IsCaller", True)

        ' Every grid is built only when the controller accepts the model state; the returned
        ' DataSet's first table is the destination schema.
        If WinController.TransferControl(Me.m_modelState, Me, True) Then

            Dim configured As ConfiguredSetImport

            ' For set-style actions the configured import table is placed first in a new DataSet.
            ' The other tables follow only when their names differ, so the configured table
            ' becomes Tables(0). Copies are needed because a DataTable can belong to just one
            ' DataSet.
            If (m_ActionInsertBeginKey = Unique.CAIRS.Common.ImportActions.ActionProperty("SetManagement").InsertBeginActionKey _
                OrElse m_ActionInsertBeginKey = Unique.CAIRS.Common.ImportActions.ActionProperty("SharedPortImportKey").InsertBeginActionKey) Then

                configured = New ConfiguredSetImport(Me.m_modelState.HashTable("DataSet"))
                Dim BS_SET As New DataSet : BS_SET.Tables.Add(configured.ImportDataTable.Copy)

                For Each tbl As DataTable In CType(Me.m_modelState.HashTable("DataSet"), DataSet).Tables
                    If Not BS_SET.Tables.Contains(tbl.TableName) Then
                        BS_SET.Tables.Add(tbl.Copy)
                    End If
                Next tbl

                Me.m_modelState.HashTable("DataSet") = BS_SET

            ElseIf m_ActionInsertBeginKey = Unique.CAIRS.Common.ImportActions.ActionProperty("BillingAccount").InsertBeginActionKey Then
                Me.m_modelState.HashTable("DataSet") = ImportHelper.ConsolidateDataset_BillingAccount(Me.m_modelState.HashTable("DataSet"))
            ElseIf m_ActionInsertBeginKey = Unique.CAIRS.Common.ImportActions.ActionProperty("Organization").InsertBeginActionKey Then
                Me.m_modelState.HashTable("DataSet") = ImportHelper.ConsolidateDataset_Organization(Me.m_modelState.HashTable("DataSet"))
            ElseIf m_ActionInsertBeginKey = Unique.CAIRS.Common.ImportActions.ActionProperty("BillingAccountAdjustment").InsertBeginActionKey Then
                ImportHelper.SetDisplayProperties_BillingAccountAdjustment(Me.m_modelState.HashTable("DataSet"))
            End If

            m_dtOriginal = CType(Me.m_modelState.HashTable("DataSet"), DataSet).Tables(0).Copy

            ' The association table gets one string column per destination column except GUID,
            ' whatever its case. It holds a single row whose cells name the chosen source column.
            Dim dsData As New DataSet()
            dsData.Tables.Add(Schema.ImportFieldAssoc.TblName)

            For Each dtCol As DataColumn In CType(Me.m_modelState.HashTable("DataSet"), DataSet).Tables(0).Columns
                If dtCol.ColumnName.ToUpper <> "GUID" Then
                    dsData.Tables(Schema.ImportFieldAssoc.TblName).Columns.Add(dtCol.ColumnName, System.Type.GetType("System.String"))
                    dsData.Tables(Schema.ImportFieldAssoc.TblName).Columns(dtCol.ColumnName).Caption = dtCol.Caption
                    ' A read-only column that allows nulls is hidden. A read-only column that is
                    ' required becomes editable and visible, because it still needs a mapping or a
                    ' default. This edits the destination column itself, so the default-value grid
                    ' sees the same flags.
                    If CBool(dtCol.ExtendedProperties("IsReadOnly")) Then
                        If dtCol.AllowDBNull Then
                            dtCol.ExtendedProperties("IsHidden") = True
                        Else
                            dtCol.ExtendedProperties("IsReadOnly") = False
                            dtCol.ExtendedProperties("IsHidden") = False
                        End If
                    End If
                    dsData.Tables(Schema.ImportFieldAssoc.TblName).Columns(dtCol.ColumnName).ExtendedProperties.Add("IsHidden", dtCol.ExtendedProperties("IsHidden"))
                    ' Boolean captions are reformatted for display; required columns of other
                    ' types get a trailing " *" to mark them as mandatory.
                    If dtCol.DataType Is GetType(Boolean) Then
                        dsData.Tables(Schema.ImportFieldAssoc.TblName).Columns(dtCol.ColumnName).Caption = Displays.FormatCaptionForDisplay(dsData.Tables(Schema.ImportFieldAssoc.TblName).Columns(dtCol.ColumnName).Caption)
                    Else
                        If Not dtCol.AllowDBNull Then
                            dsData.Tables(Schema.ImportFieldAssoc.TblName).Columns(dtCol.ColumnName).Caption &= " *"
                        End If
                    End If
                End If
            Next

            Dim dr As DataRow = dsData.Tables(Schema.ImportFieldAssoc.TblName).NewRow()

            ' Saved mappings are restored only when their source column still exists in the
            ' current query, checked against ValueKEY. A saved null source matches the leading
            ' null row of the column table, so it is restored as empty. Mappings whose destination
            ' column no longer exists raise ArgumentException and are dropped silently.
            If m_dtSaved_FieldAssoc.Rows.Count > 0 Then

                Dim dt As DataTable = GetSourceColumnDataTable()
                Dim dcVal As DataColumn = dt.Columns("ValueKEY")

                For Each r As DataRow In m_dtSaved_FieldAssoc.Rows
                    Try
                        If r(Schema.ImportFieldAssoc.Fields.SrcField.ToString) Is Nothing OrElse IsTableContains(dt, dcVal, r(Schema.ImportFieldAssoc.Fields.SrcField.ToString)) Then
                            dr(r(Schema.ImportFieldAssoc.Fields.DestField.ToString).ToString) = r(Schema.ImportFieldAssoc.Fields.SrcField.ToString)
                        End If
                    Catch ex As ArgumentException
                    End Try
                Next
            Else

                'automap
                For Each dc As DataColumn In dsData.Tables(Schema.ImportFieldAssoc.TblName).Columns
                    ' Auto-mapping compares each visible destination column against the source
                    ' captions in the first column, DataVALUE. It tries the column name first and
                    ' then the caption. For example, destination "Name" matching a source caption
                    ' "Name" stores "Name" in the cell.
                    If Display.Properties.ColumnVisible(dc, True) Then
                        If GetSourceColumnDataTable.Select(GetSourceColumnDataTable.Columns(0).ColumnName & "= '" & dc.ColumnName & "'").Length > 0 Then
                            dr(dc) = dc.ColumnName
                        ElseIf GetSourceColumnDataTable.Select(GetSourceColumnDataTable.Columns(0).ColumnName & "= '" & dc.Caption & "'").Length > 0 Then
                            dr(dc) = dc.Caption
                        End If
                    End If
                Next
            End If

            dsData.Tables(Schema.ImportFieldAssoc.TblName).Rows.Add(dr)

            ' The association grid gets its own model state holding only the association DataSet,
            ' separate from this form's model state.
            Dim loadAssocDetails As New ModelState("ImportFieldAssociation.INSERT.BEGIN")
            loadAssocDetails.HashTable("DataSet") = dsData
            Me.amcDetails.Initialize(loadAssocDetails, 0, Nothing)
            Me.ultraGrid = Me.amcDetails.TheGrid

            ' Every non-Guid column of every band becomes a drop-down list of source columns. If
            ' the source column list can't be built, the load stops with m_isLoaded still False.
            Dim sourceField As Infragistics.Win.IValueList = Me.GetSourceColumns()
            If sourceField Is Nothing Then Return False
            For Each band As Infragistics.Win.UltraWinGrid.UltraGridBand In Me.ultraGrid.DisplayLayout.Bands
                For Each column As Infragistics.Win.UltraWinGrid.UltraGridColumn In band.Columns
                    If column.DataType IsNot GetType(System.Guid) Then
                        column.ValueList = sourceField
                        column.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
                    End If
                Next
            Next

            Dim strActionType As String = CType(CType(Me.MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Action.ToString).ToString()

            ' The dependency grid is built when the action defines dependency fields, or when the
            ' action is BilledAssignmentAccount. In that second case, with no fields defined, the
            ' table has no columns, only an empty row.
            If Not Unique.CAIRS.Common.ImportDependencyDefinition.GetDependencyFields(strActionType) Is Nothing OrElse m_ActionInsertBeginKey = Unique.CAIRS.Common.ImportActions.ActionProperty("BilledAssignmentAccount").InsertBeginActionKey Then

                Dim dtDepFld As New System.Data.DataTable

                If Not Unique.CAIRS.Common.ImportDependencyDefinition.GetDependencyFields(strActionType) Is Nothing Then

                    'define column structure
                    For Each arrFld() As String In Unique.CAIRS.Common.ImportDependencyDefinition.GetDependencyFields(strActionType)
                        ' Each definition array gives the column name at index 0 and, when
                        ' present, a display caption at index 1; otherwise the caption is derived
                        ' from the name.
                        dtDepFld.Columns.Add(arrFld(0), GetType(System.String))

                        If arrFld.Length > 1 Then
                            dtDepFld.Columns(arrFld(0)).Caption = arrFld(1)
                        Else
                            dtDepFld.Columns(arrFld(0)).Caption = Unique.Utilities.StringManip.FormatVariableNameForDisplay(arrFld(0))
                        End If

                    Next
                End If

                'add an empty row in the datatable
                Dim depDR As DataRow = dtDepFld.NewRow

                'Fill up the rows with the saved value
                If m_dtSaved_DependencyAssoc.Rows.Count > 0 Then

                    ' Unlike field mappings, saved dependency sources are restored without
                    ' checking them against the current query; unknown destination names are
                    ' skipped.
                    For Each r As DataRow In m_dtSaved_DependencyAssoc.Rows
                        Try
                            depDR(r(Schema.ImportDependencyAssoc.Fields.DestField.ToString).ToString) = r(Schema.ImportDependencyAssoc.Fields.SrcField.ToString)
                        Catch ex As ArgumentException
                            'won't set row value
                        End Try
                    Next
                End If

                'add row to the datatable
                dtDepFld.Rows.Add(depDR)

                Dim modelDep As New ModelState("ImportFieldAssociation.INSERT.BEGIN")
                Dim dsData4Dependency As DataSet = New DataSet

                'add the table
                dsData4Dependency.Tables.Add(dtDepFld)
                'add the dataset
                modelDep.HashTable("DataSet") = dsData4Dependency

                'add comboboxing
                For Each c As DataColumn In dtDepFld.Columns

                    ' Each non-Boolean dependency column is marked as a drop-down. It gets its own
                    ' copy of the source column table, named by DropDownTableName for that column,
                    ' in the same DataSet.
                    If c.DataType IsNot GetType(Boolean) Then
                        'add column to drop-down
                        Display.Properties.ColumnIsDropdown(c) = True

                        'add dropdown table
                        Dim dtdown As DataTable = GetSourceColumnDataTable.Copy
                        dtdown.TableName = Displays.DropDownTableName(c.ColumnName)
                        dsData4Dependency.Tables.Add(dtdown)

                    End If

                Next

                Me.amcDependency.Initialize(modelDep, 0, Nothing)


            End If

            ' Required destination columns are marked with " *" and then opened to nulls, so the
            ' mostly empty default-value row can be added. Required status from here on lives only
            ' in m_dtOriginal.
            For Each dtCol As DataColumn In CType(Me.m_modelState.HashTable("DataSet"), DataSet).Tables(0).Columns
                If Not dtCol.AllowDBNull Then
                    dtCol.Caption &= " *"
                    dtCol.AllowDBNull = True
                End If
            Next


            ' For Organization imports, adds a Root Organization Guid column shown as a drop-down.
            ' It runs the Circuit insert-begin model only to borrow its organization tree and its
            ' primary-organization drop-down table.
            If m_ActionInsertBeginKey = Unique.CAIRS.Common.ImportActions.ActionProperty("Organization").InsertBeginActionKey Then
                'add extra fields
                Dim dt As DataTable = CType(Me.m_modelState.HashTable("DataSet"), DataSet).Tables(0)
                dt.Columns.Add("OrganizationGUID", GetType(System.Guid))
                Dim c As DataColumn = dt.Columns("OrganizationGUID")
                c.Caption = "Root Organization"
                Display.Properties.ColumnIsDropdown(c) = True
                Display.Properties.ColumnVisible(c, True) = True

                Dim ms As New ModelState("Circuit.INSERT.BEGIN")
                WinController.TransferControl(ms)

                Me.m_modelState.HashTable("OrganizationTree_RelatedOrganizationGuidField") = "OrganizationGUID"
                Me.m_modelState.HashTable("OrganizationTree_Dataset") = ms.HashTable("OrganizationTree_Dataset")
                CType(Me.m_modelState.HashTable("DataSet"), DataSet).Tables.Add(DirectCast(ms.HashTable("DataSet"), DataSet).Tables(Displays.DropDownTableName(Schema.Circuit.Fields.PRIMARY_ORG_GUID.ToString)).Copy)


            End If

            ' Builds the single default-value row: a fresh GUID when that column exists, then
            ' saved defaults by destination name.
            Dim drDefaultValue As DataRow = CType(Me.m_modelState.HashTable("DataSet"), DataSet).Tables(0).NewRow

            If drDefaultValue.Table.Columns.Contains("GUID") Then drDefaultValue("GUID") = System.Guid.NewGuid

            If m_dtSaved_FieldAssoc.Rows.Count > 0 Then

                For Each r As DataRow In m_dtSaved_FieldAssoc.Rows
                    Try
                        ' Guid destinations parse the saved default text. Text that isn't a valid
                        ' Guid raises FormatException and leaves the cell null, while an unknown
                        ' destination column raises ArgumentException and is skipped.
                        If CType(Me.m_modelState.HashTable("DataSet"), DataSet).Tables(0).Columns(r(Schema.ImportFieldAssoc.Fields.DestField.ToString).ToString) IsNot Nothing AndAlso CType(Me.m_modelState.HashTable("DataSet"), DataSet).Tables(0).Columns(r(Schema.ImportFieldAssoc.Fields.DestField.ToString).ToString).DataType Is GetType(Guid) Then
                            Try
                                drDefaultValue(r(Schema.ImportFieldAssoc.Fields.DestField.ToString).ToString) = New Guid(r(Schema.ImportFieldAssoc.Fields.DefaultValue.ToString).ToString)
                            Catch ex As FormatException
                            End Try
                        Else
                            drDefaultValue(r(Schema.ImportFieldAssoc.Fields.DestField.ToString).ToString) = r(Schema.ImportFieldAssoc.Fields.DefaultValue.ToString)
                        End If
                    Catch ex As ArgumentException
                    End Try
                Next
            End If

            ' Null Boolean defaults become False, so check boxes never show an undefined state.
            ' Columns that ImportDropDown doesn't enable for this action are hidden from the
            ' default grid.
            For Each col As DataColumn In CType(Me.m_modelState.HashTable("DataSet"), DataSet).Tables(0).Columns
                If col.DataType Is GetType(Boolean) Then
                    If drDefaultValue.Item(col) Is DBNull.Value Then
                        drDefaultValue.Item(col) = False
                    End If

                    col.Caption = Displays.FormatCaptionForDisplay(col.ColumnName)

                End If

                If Not Unique.CAIRS.Common.ImportDropDown.IsDropDownEnabled(CType(CType(Me.MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Action.ToString).ToString(), col.ColumnName) Then col.ExtendedProperties("IsHidden") = True
            Next

            Try
                CType(Me.m_modelState.HashTable("DataSet"), DataSet).Tables(0).Rows.Add(drDefaultValue)
            Catch ex As NoNullAllowedException
                'An unexpected NoNullAllowedException may throw out if some required columns has an IsDropdown extendedPropert set to True.
            End Try

            ' The default-value grid is initialized with this form's own model state, so it shows
            ' the destination DataSet reshaped above.
            Me.amcDefaultValues.Initialize(Me.m_modelState, 0, Nothing)

            m_isLoaded = True

            ' When the dependency grid has rows, the root splitter is set to three times its card
            ' area height.
            If Not Me.amcDependency.TheGrid Is Nothing AndAlso Me.amcDependency.TheGrid.Rows.Count > 0 Then Me.SplitContainer_Root.SplitterDistance = Me.amcDependency.TheGrid.Rows.CardAreaHeight * 3
        End If

        Return m_isLoaded

    End Function

    ''' <summary>
    ''' Fetches the saved field and dependency mappings for the parent project's GUID in one
    ''' controller call. The two tables are picked from the result by their schema table names.
    ''' </summary>
    Private Sub LoadSavedAssociations()

        Dim modelSave As New ModelState("ImportFieldAssociation.SELECT")

        modelSave.HashTable("GUID") = CType(CType(CType(Me.MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.GUID.ToString), Guid)

        WinController.TransferControl(modelSave, Me, True)

        m_dtSaved_FieldAssoc = CType(modelSave.HashTable("DataSet"), DataSet).Tables(Unique.CAIRS.Common.Schema.ImportFieldAssoc.TblName)
        m_dtSaved_DependencyAssoc = CType(modelSave.HashTable("DataSet"), DataSet).Tables(Unique.CAIRS.Common.Schema.ImportDependencyAssoc.TblName)

    End Sub

    ''' <summary>
    ''' Linear scan comparing each row's value in the given column with Equals. It returns False
    ''' when the table, column or value is Nothing, and on an empty table. DBNull counts as a value
    ''' here, so it matches a row holding DBNull.
    ''' </summary>
    Private Function IsTableContains(ByVal dt As DataTable, ByVal dc As DataColumn, ByVal val As Object) As Boolean

        If dt IsNot Nothing AndAlso dc IsNot Nothing AndAlso val IsNot Nothing Then

            For Each r As DataRow In dt.Rows
                If r(dc).Equals(val) Then
                    Return True
                End If
            Next
        End If

        Return False

    End Function

    ''' <summary>
    ''' Returns the cached column table unless refresh is True or nothing is cached. To get column
    ''' names without data, it rewrites the project query so it returns no rows. On any failure it
    ''' shows an error and returns Nothing; the cache is already replaced with the new, partly
    ''' filled table by then.
    ''' </summary>
    Private Function GetSourceColumnDataTable(Optional ByVal refresh As Boolean = False) As DataTable

        If Not refresh AndAlso Not m_dtExtCol Is Nothing Then Return m_dtExtCol

        Try
            m_dtExtCol = New System.Data.DataTable
            With m_dtExtCol
                .Columns.Add("DataVALUE", System.Type.GetType("System.String"))
                .Columns.Add("ValueKEY", System.Type.GetType("System.String"))
            End With

            'INITIALIZE connection
            Dim ds As DataSet = CType(CType(Me.MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState("DataSet"), DataSet)
            Dim strConnString As String = ds.Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.ConnString.ToString).ToString
            ' Line breaks become spaces so the " WHERE ", " GROUP BY " and " ORDER BY " searches
            ' below still find clauses that start a new line.
            Dim oSourceSQL As String = ds.Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.Query.ToString).ToString.Replace(vbCrLf, " ")

            ' Without a WHERE, the false condition goes before GROUP BY, or else before ORDER BY,
            ' or else at the end. For example, "SELECT a FROM t ORDER BY a" becomes "SELECT a FROM
            ' t WHERE 1=0 ORDER BY a". With a WHERE, "(1=0) AND " is inserted right after it: "...
            ' WHERE x=1" becomes "... WHERE (1=0) AND x=1".
            If oSourceSQL.ToUpper.IndexOf(" WHERE ") = -1 Then
                Dim iClause As Integer = oSourceSQL.ToUpper.IndexOf(" GROUP BY ")
                If iClause = -1 Then iClause = oSourceSQL.ToUpper.IndexOf(" ORDER BY ")
                If iClause = -1 Then
                    oSourceSQL &= " WHERE 1=0"
                Else
                    oSourceSQL = oSourceSQL.Insert(iClause, " WHERE 1=0")
                End If
            Else
                oSourceSQL = oSourceSQL.Insert(oSourceSQL.ToUpper.IndexOf(" WHERE ") + " WHERE ".Length, "(1=0) AND ")
            End If

            Dim dbSource As ClientDB.ClientDBHelper = New ClientDB.ClientDBHelper(strConnString)
            dbSource.OpenConnection()

            Dim dtTemp As New DataTable
            dbSource.Fill(oSourceSQL, dtTemp)

            ' A row of nulls is added ahead of the column entries; IsTableContains matches saved
            ' null sources against it.
            m_dtExtCol.Rows.Add(New Object(1) {})
            'add caption to the list
            For Each dtCol As DataColumn In dtTemp.Columns
                Dim strCap As String = dtCol.Caption
                ' A column with a blank caption shows its name instead, so DataVALUE is never
                ' empty for a real column.
                If String.IsNullOrEmpty(strCap) OrElse strCap.Trim = String.Empty Then
                    m_dtExtCol.Rows.Add(New Object() {dtCol.ColumnName.ToString, dtCol.ColumnName.ToString})
                Else
                    m_dtExtCol.Rows.Add(New Object() {strCap, dtCol.ColumnName.ToString})
                End If
            Next
            Return m_dtExtCol

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Builds the grid value list from the cached source column table; returns Nothing when that
    ''' table can't be built.
    ''' </summary>
    Private Function GetSourceColumns() As Infragistics.Win.IValueList

        Dim dt As DataTable = GetSourceColumnDataTable()

        If dt Is Nothing Then Return Nothing

        Return Displays.BuildDropdownFromDataTable(dt, Nothing, Infragistics.Win.UltraWinGrid.ColumnStyle.Default)

    End Function

    ''' <summary>
    ''' Always reports changes, so any caller consulting it treats the form as modified.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean Implements IStandardDataForm.HasChanges
        Get
            HasChanges = True
        End Get
    End Property

    ''' <summary>
    ''' Validates, then writes one field mapping per association column. Each mapping takes its
    ''' source from the association row and its default from the default-value row cell with the
    ''' same name. It then either inserts the dependency mappings or deletes them for the project,
    ''' and returns True without checking the controller results.
    ''' </summary>
    Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData

        Try
            ' A NullReferenceException during validation, for example when a grid was never
            ' loaded, is treated as a failed save instead of being raised.
            If Not IsMandatoryFilled() Then Return False
        Catch ex As NullReferenceException
            Return False
        End Try

        Dim dsMult As New DataSet
        Dim dt As New DataTable(Schema.ImportFieldAssoc.TblName)
        dsMult.Tables.Add(dt)

        dt.Columns.Add(Schema.ImportFieldAssoc.Fields.GUID.ToString, GetType(Guid))
        dt.Columns.Add(Schema.ImportFieldAssoc.Fields.ImportProjGUID.ToString, GetType(Guid))
        dt.Columns.Add(Schema.ImportFieldAssoc.Fields.SrcField.ToString, GetType(String))
        dt.Columns.Add(Schema.ImportFieldAssoc.Fields.DestField.ToString, GetType(String))
        dt.Columns.Add(Schema.ImportFieldAssoc.Fields.DefaultValue.ToString, GetType(String))

        Dim external_src_data_table As DataTable = CType(Me.amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0)
        Dim projectGuid As Guid = CType(CType(CType(Me.MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState("DataSet"), DataSet).Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.ImportProject.Fields.GUID.ToString), Guid)


        For Each dc As DataColumn In external_src_data_table.Columns
            Dim dr As DataRow = dt.NewRow
            dr(Schema.ImportFieldAssoc.Fields.GUID.ToString) = System.Guid.NewGuid
            dr(Schema.ImportFieldAssoc.Fields.ImportProjGUID.ToString) = projectGuid
            dr(Schema.ImportFieldAssoc.Fields.SrcField.ToString) = external_src_data_table.Rows(0)(dc)
            dr(Schema.ImportFieldAssoc.Fields.DestField.ToString) = dc.ColumnName
            ' The default value comes from row 0 of the default grid under the destination name;
            ' every association column has a counterpart there, because the association table was
            ' built from the destination table.
            dr(Schema.ImportFieldAssoc.Fields.DefaultValue.ToString) = CType(Me.amcDefaultValues.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0).Item(dc.ColumnName)
            dt.Rows.Add(dr)
        Next

        Dim saveAssoc As New ModelState("ImportFieldAssociation.INSERT")
        saveAssoc.HashTable("DataSet") = dsMult

        WinController.TransferControl(saveAssoc, Me, True)

        'save dependencies
        Dim dsDependency As New DataSet
        dsDependency.Tables.Add(Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Unique.CAIRS.Common.Schema.ImportDependencyAssoc, False, False))

        ' With no dependency model state the dependency grid was never initialized, so any saved
        ' dependency mappings for the project are deleted instead.
        If Not Me.amcDependency.ModelState Is Nothing Then

            external_src_data_table = CType(Me.amcDependency.ModelState.HashTable("DataSet"), DataSet).Tables(0)

            For Each dc As DataColumn In external_src_data_table.Columns
                Dim dr As DataRow = dsDependency.Tables(0).NewRow
                dr(Unique.CAIRS.Common.Schema.ImportDependencyAssoc.Fields.GUID.ToString) = System.Guid.NewGuid
                dr(Unique.CAIRS.Common.Schema.ImportDependencyAssoc.Fields.ImportProjGUID.ToString) = projectGuid
                dr(Unique.CAIRS.Common.Schema.ImportDependencyAssoc.Fields.SrcField.ToString) = external_src_data_table.Rows(0)(dc)
                dr(Unique.CAIRS.Common.Schema.ImportDependencyAssoc.Fields.DestField.ToString) = dc.ColumnName
                dsDependency.Tables(0).Rows.Add(dr)
            Next

            Dim saveDependency As New ModelState("ImportDependencyAssociation.INSERT")
            saveDependency.HashTable("DataSet") = dsDependency

            WinController.TransferControl(saveDependency, Me, True)
        Else
            Dim mDelDependency As New ModelState("ImportDependencyAssociation.DELETE")
            mDelDependency.HashTable("GUID") = projectGuid
            WinController.TransferControl(mDelDependency, Me, True)
        End If

        Return True

    End Function

    ''' <summary>
    ''' Reports success without loading anything; the grids are loaded through LoadDetails instead.
    ''' </summary>
    Public Function LoadData(ByVal guidField As System.Guid) As Boolean Implements IStandardDataForm.LoadData

        Return True

    End Function

    ''' <summary>
    ''' These properties return the first table of each grid's model state, where row 0 holds the
    ''' user's choices; they fail if the grid was never initialized.
    ''' </summary>
    Public ReadOnly Property GridDefaultValue() As DataTable
        Get
            Return CType(amcDefaultValues.ModelState.HashTable("DataSet"), DataSet).Tables(0)
        End Get
    End Property

    Public ReadOnly Property GridAssociation() As DataTable
        Get
            Return CType(amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0)
        End Get
    End Property

    Public ReadOnly Property GridDependencyAssociation() As DataTable
        Get
            ' Returns Nothing when the dependency grid was never initialized, matching the delete
            ' branch in SaveData.
            If amcDependency.ModelState Is Nothing Then
                Return Nothing
            End If
            Return CType(amcDependency.ModelState.HashTable("DataSet"), DataSet).Tables(0)
        End Get
    End Property


    ''' <summary>
    ''' A destination column counts as missing when it is required in the m_dtOriginal snapshot, its
    ''' association cell is null, and its default is null, empty or equal to the text of Guid.Empty.
    ''' Each missing column adds a line in the form "Caption (ColumnName)" to the message, using the
    ''' snapshot's captions, which have no " *".
    ''' </summary>
    Public Function IsMandatoryFilled(Optional ByVal isShowError As Boolean = True) As Boolean

        Dim strMissingFields As String = ""

        Dim dt_association As DataTable = CType(amcDetails.ModelState.HashTable("DataSet"), DataSet).Tables(0)
        Dim dt_value As DataTable = CType(amcDefaultValues.ModelState.HashTable("DataSet"), DataSet).Tables(0)

        Dim isMandatorAllFilled As Boolean = True

        For Each dc As DataColumn In m_dtOriginal.Columns
            Dim isValueBlank As Boolean
            ' GUID is excluded because the association table has no GUID column and the default
            ' row fills it itself.
            If dc.ColumnName <> "GUID" AndAlso Not dc.AllowDBNull AndAlso dt_association.Rows(0)(dc.ColumnName) Is DBNull.Value Then
                If dt_value.Rows(0)(dc.ColumnName) IsNot DBNull.Value AndAlso dt_value.Rows(0)(dc.ColumnName).ToString <> "" Then
                    isValueBlank = (dt_value.Rows(0)(dc.ColumnName).ToString = Guid.Empty.ToString)
                Else
                    isValueBlank = True
                End If
            Else
                isValueBlank = False
            End If
            If isValueBlank Then
                strMissingFields &= String.Format("{0} ({1}){2}", dc.Caption, dc.ColumnName, vbCrLf)
                isMandatorAllFilled = False
            End If
        Next

        ' Passing isShowError False allows a silent check that only returns the result.
        If Not isMandatorAllFilled AndAlso isShowError Then
            DisplayMessage.ShowMessage(Me, "Must define association or default value for all the mandatory fields : " & vbCrLf & vbCrLf & strMissingFields, "Unable to save Associations", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
        End If

        Return isMandatorAllFilled

    End Function

#End Region

#Region "Cross Connect Mode - Set Required Field"
    ''' <summary>
    ''' Makes exactly one of SegmentGUID and Alternate_Location required in the m_dtOriginal
    ''' snapshot. When the dependency grid's first Alternate_Location cell holds the SegmentGUID
    ''' field name, SegmentGUID becomes required; in all other cases Alternate_Location does.
    ''' Because dt refers to the snapshot itself, IsMandatoryFilled then checks the chosen column.
    ''' </summary>
    Private Sub CrossConnectMode_SetRequiredField(Optional ByVal setCaption As Boolean = False)
        Dim dt As DataTable = Me.m_dtOriginal
        If Me.amcDependency.DisplayTable.Rows(0)(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Alternate_Location.ToString()).ToString = Unique.CAIRS.Common.Schema.Assignment.Fields.SegmentGUID.ToString() Then
            dt.Columns(Unique.CAIRS.Common.Schema.Assignment.Fields.SegmentGUID.ToString()).AllowDBNull = False
            dt.Columns(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Alternate_Location.ToString()).AllowDBNull = True
            ' With setCaption, the required column gets " *" in both the default and association
            ' grids, and the other column gets back its plain snapshot caption.
            If setCaption Then
                Me.amcDefaultValues.DisplayTable.Columns(Unique.CAIRS.Common.Schema.Assignment.Fields.SegmentGUID.ToString()).Caption = dt.Columns(Unique.CAIRS.Common.Schema.Assignment.Fields.SegmentGUID.ToString()).Caption + " *"
                Me.amcDetails.DisplayTable.Columns(Unique.CAIRS.Common.Schema.Assignment.Fields.SegmentGUID.ToString()).Caption = dt.Columns(Unique.CAIRS.Common.Schema.Assignment.Fields.SegmentGUID.ToString()).Caption + " *"

                Me.amcDefaultValues.DisplayTable.Columns(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Alternate_Location.ToString()).Caption = dt.Columns(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Alternate_Location.ToString()).Caption
                Me.amcDetails.DisplayTable.Columns(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Alternate_Location.ToString()).Caption = dt.Columns(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Alternate_Location.ToString()).Caption
            End If
        Else
            dt.Columns(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Alternate_Location.ToString()).AllowDBNull = False
            dt.Columns(Unique.CAIRS.Common.Schema.Assignment.Fields.SegmentGUID.ToString()).AllowDBNull = True
            If setCaption Then
                Me.amcDefaultValues.DisplayTable.Columns(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Alternate_Location.ToString()).Caption = dt.Columns(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Alternate_Location.ToString()).Caption + " *"
                Me.amcDetails.DisplayTable.Columns(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Alternate_Location.ToString()).Caption = dt.Columns(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Alternate_Location.ToString()).Caption + " *"

                Me.amcDefaultValues.DisplayTable.Columns(Unique.CAIRS.Common.Schema.Assignment.Fields.SegmentGUID.ToString()).Caption = dt.Columns(Unique.CAIRS.Common.Schema.Assignment.Fields.SegmentGUID.ToString()).Caption
                Me.amcDetails.DisplayTable.Columns(Unique.CAIRS.Common.Schema.Assignment.Fields.SegmentGUID.ToString()).Caption = dt.Columns(Unique.CAIRS.Common.Schema.Assignment.Fields.SegmentGUID.ToString()).Caption
            End If
        End If
        ' Clears only the local reference; m_dtOriginal keeps the changed required flags.
        dt = Nothing
    End Sub
#End Region

End Class
