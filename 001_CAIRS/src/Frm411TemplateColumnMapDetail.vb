' Edits the column mappings of one 411 interface template in an UltraGrid driven by a grid tree
' controller. LoadDetails builds that controller with a band manager whose LIST, INSERT, UPDATE
' and DELETE actions target column-mapping records, loads the rows, then sets up the dropdowns.
' The table-name dropdown comes either from the phone book listing view or from a fixed set of
' schema tables, chosen by the parent form's Use_PhoneBook flag, and picking a table refills that
' row's field-name dropdown. The form expects a Frm411TemplateMain parent, because it casts
' ParentForm to that type.
Option Strict Off
Option Explicit On 

Imports CAIRS.ControlUtilities.GridTreeController.ZenleMexBand
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.WinGridUtility
Imports CAIRS.ControlUtilities.Generic
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.Utility.Interface411
Imports Unique.CAIRS.Common.Display

Public Class Frm411TemplateColumnMapDetail
    Inherits FrmGenericEditDetails


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Points at the inner UltraGrid of the designer's grdColumnMapping control, and is declared
    ''' WithEvents so that the cell handlers below are bound to it.
    ''' </summary>
    Private WithEvents m_grdColumnMapping As Infragistics.Win.UltraWinGrid.UltraGrid

#End Region

#Region " Constructors "


    Public Sub New()
        Call MyBase.New(New Unique.CAIRS.Common.Actions.Interface411ColumnMapping, Nothing, False)
        InitializeComponent()

        ' Must follow InitializeComponent, which creates grdColumnMapping.
        m_grdColumnMapping = grdColumnMapping.UltraGrid
    End Sub

#End Region

#Region " Edit Details "

    ''' <summary>
    ''' Template key from the last LoadDetails call, sent as "GUID" when Save_ColumnMapping issues
    ''' its update.
    ''' </summary>
    Private m_Interface411GUID As Guid
    Private WithEvents m_treeColumns As UniqueGridTreeController

    ''' <summary>
    ''' Builds a new controller on every call, so reloading the same template starts from a fresh
    ''' tree.
    ''' </summary>
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As System.Guid) As Boolean
        ' Save the GUID
        m_Interface411GUID = detailRecordGuid

        'fix the duplicate data when refresh tree
        If m_treeColumns IsNot Nothing Then
            m_treeColumns.Dispose()
        End If
        m_treeColumns = New UniqueGridTreeController(grdColumnMapping.UltraGrid, New Template411BandManager(detailRecordGuid))
        m_treeColumns.PrimaryBand.BandCaption = "Column Mappings"
        m_treeColumns.GridHeaderClickAction = HeaderClickAction.SortSingle
        ' With load-on-demand off, LoadData fetches every mapping row at once.
        m_treeColumns.UseLoadOnDemand = False

        Dim loaded As Boolean

        loaded = m_treeColumns.LoadData(detailRecordGuid)
        ' Runs after LoadData because it addresses band 0 columns by key and marks a column of the
        ' controller's PrimaryDataSet.
        Call UpdateCAIRSImportColumnDropdownForColumns()
        grdColumnMapping.Refresh()

        Return loaded

    End Function

    ''' <summary>
    ''' The grid rows are saved by the tree controller after the base record is saved, and its
    ''' result becomes the save result.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean

        Return m_treeColumns.SaveData()

    End Function

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' Edits to either the base fields or the grid rows count as unsaved changes.
            Return MyBase.HasChanges OrElse m_treeColumns.HasChanges
        End Get
    End Property
    ''' <summary>
    ''' Only an empty grid combined with a Yes answer returns False, which stops the save so the
    ''' user can add rows; a No lets the save go ahead with no mappings.
    ''' </summary>
    Protected Overrides Function SaveDetails_ValidateCustomData() As Boolean
        Dim isOK As Boolean = True
        If m_treeColumns.m_ultraGridControl.Rows.Count = 0 Then
            If DisplayMessage.ShowMessage("You have not specified any Column Mappings in this building. Do you want to add any now?", MsgBoxStyle.YesNo, "No Column Mappings") = MsgBoxResult.Yes Then
                isOK = False
            End If
        End If
        Return isOK

    End Function

#End Region

#Region " Custom Code "
    Private m_HasChanges As Boolean = False

    ''' <summary>
    ''' Holds the parent's Use_PhoneBook value from the last dropdown build. BeforeCellActivate
    ''' compares against it, and the field-list builder uses it to pick its source.
    ''' </summary>
    Private m_usePhoneBook As Boolean
    Private Sub UpdateCAIRSImportColumnDropdownForColumns()
        'Pre-load dropdowns onto grid 
        'Put any dropdown code here so that a first-use is not too extended
        m_grdColumnMapping.DisplayLayout.Bands.Item(0).Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True

        ' Both name columns are editable but shown as DropDownList, so a user can only pick values
        ' from the lists set here.
        m_grdColumnMapping.DisplayLayout.Bands.Item(0).Columns(fldTName).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
        m_grdColumnMapping.DisplayLayout.Bands.Item(0).Columns(fldFName).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit

        'Build dropdown for CAIRS fields

        m_grdColumnMapping.DisplayLayout.Bands.Item(0).Columns(fldTName).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
        m_grdColumnMapping.DisplayLayout.Bands.Item(0).Columns(fldFName).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList

        ' The two GUID columns stay in the data but are hidden from the user.
        m_grdColumnMapping.DisplayLayout.Bands(0).Columns(fld411Guid).Hidden = True
        m_grdColumnMapping.DisplayLayout.Bands(0).Columns(fldGuid).Hidden = True

        ' Key and display columns give the shape that BuildDropdownFromDataTable is given here and
        ' in GridFieldNameDropdown.
        Dim selTblList As Infragistics.Win.IValueList
        Dim dtSelTables As New DataTable()
        dtSelTables.Columns.Add("ValueKEY", GetType(String))
        dtSelTables.Columns.Add("DataVALUE", GetType(String))

        ' Throws InvalidCastException if the parent is not a Frm411TemplateMain.
        m_usePhoneBook = DirectCast(Me.ParentForm, Frm411TemplateMain).Use_PhoneBook
        If m_usePhoneBook Then
            Dim theView As New Unique.CAIRS.Common.Schema.View.PhoneBookListingView
            ' Phone book mode offers a single table: the view name as key, shown with underscores
            ' turned to spaces, so "A_B" shows as "A B".
            dtSelTables.Rows.Add(theView.ViewName, Replace(theView.ViewName, "_", " "))
        Else
        Dim m_Schema As New ByNumberSchema
            ' The blank first entry lets a row have no table chosen.
            dtSelTables.Rows.Add(" ", " ")
            dtSelTables.Rows.Add(m_Schema.Site.TableName, "Site")
            dtSelTables.Rows.Add(m_Schema.DirectoryLine.TableName, "Configured Directory Line") 'CAIRS v4.12 Directory Management
            dtSelTables.Rows.Add(m_Schema.NumberPlanMain.TableName, "Number Plan")
            dtSelTables.Rows.Add(m_Schema.NumberPlanListing.TableName, "Number Plan Listing - Directory Number")
            dtSelTables.Rows.Add(m_Schema.SetMain.TableName, "Set Device")
            dtSelTables.Rows.Add(m_Schema.SubscriberMain.TableName, "Subscriber")
            dtSelTables.Rows.Add(m_Schema.Building.TableName, "Building")
            dtSelTables.Rows.Add(m_Schema.CrossConnect.TableName, "Connectivity")
            dtSelTables.Rows.Add(m_Schema.SwitchClassOfService.TableName, "Switch-Specific Class of Service")
            dtSelTables.Rows.Add(m_Schema.ClassOfServiceName.TableName, "Class of Service Name")
            dtSelTables.Rows.Add(m_Schema.OrgData.TableName, "Organization Path")
            ' Shares its key with the row above, so picking either caption stores the same table
            ' name.
            dtSelTables.Rows.Add(m_Schema.OrgData.TableName, "Organization")
            dtSelTables.Rows.Add(m_Schema.DirectoryLineListings.TableName, "Directory Line Multiple Listing")
            ' This key is the TnListingSubcriber value itself rather than a TableName, and the
            ' field-list builder maps it to SubscriberMain fields.
            dtSelTables.Rows.Add(m_Schema.TnListingSubcriber, "Listing Subscriber")
        End If
        selTblList = Displays.BuildDropdownFromDataTable(dtSelTables)
        With m_grdColumnMapping.DisplayLayout.Bands(0)
            .Columns(fldTName).ValueList = selTblList
            ' Sorting by the index column keeps the grid in the mappings' stored order.
            .Columns(fldIndex).SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
            .Columns(fldIndex).Band.SortedColumns.RefreshSort(True)
        End With
        m_grdColumnMapping.Refresh()

        Properties.ColumnDropdownIsPreloaded(m_treeColumns.PrimaryDataSet.Tables(0).Columns(fldTName)) = True
    End Sub

    ' Modify and re-check the way generate map table for CCD#406
    Friend Function Create_ColMap_From_WindowsForm() As DataTable
        ' Flattens the grid into a detached table of mappings, skipping deleted rows.
        Dim dtColMap As New DataTable("Interface_411_Custom_Table")
        Dim nRow As DataRow
        Dim DataRow As DataRow
        dtColMap.Columns.Add(fld411Guid)
        dtColMap.Columns.Add(fldIndex, GetType(Integer))
        dtColMap.Columns.Add(fldTName)
        dtColMap.Columns.Add(fldFName)
        dtColMap.Columns.Add(fldCName)
        Dim m_GridUtility As New UltraGridHelper

        For Each ColumnRow As UltraGridRow In m_grdColumnMapping.Rows
            DataRow = UltraGridHelper.GridRowRelatedDataRow(ColumnRow, True)
            If Not DataRow.RowState = DataRowState.Deleted Then
                ' A row with a table but no field chosen is left out of the result.
                If Not ColumnRow.Cells(fldFName).Value.ToString = String.Empty Then
                    nRow = dtColMap.NewRow
                    nRow(fld411Guid) = ColumnRow.Cells(fld411Guid).Value.ToString
                    nRow(fldIndex) = ColumnRow.Cells(fldIndex).Value
                    nRow(fldTName) = ColumnRow.Cells(fldTName).Value.ToString
                    nRow(fldFName) = ColumnRow.Cells(fldFName).Value.ToString
                    nRow(fldCName) = ColumnRow.Cells(fldCName).Value.ToString

                    dtColMap.Rows.Add(nRow)
                End If
            End If
        Next

        ' The index column is typed as Integer, so it sorts by number. For
        ' example, indexes 1, 2 and 10 come out as 1, 2, 10.
        dtColMap.DefaultView.Sort = fldIndex
        ' ToTable copies the rows in view order into a new table.
        Return dtColMap.DefaultView.ToTable
    End Function
    ''' <summary>
    ''' Sends the mappings only when there are changes, and returns True when there is nothing to
    ''' send. Any exception is caught and returns False.
    ''' </summary>
    Friend Function Save_ColumnMapping() As Boolean

        Try
            If HasChanges Then

                Dim ms As New Unique.Utilities.ModelState("Interface411ColumnMapping.UPDATE")
                ms.HashTable("GUID") = m_Interface411GUID
                Dim ds As System.Data.DataSet
                ' Uses the model state's "DataSet" entry if there is one, otherwise adds a new
                ' one, so the mapping table always lands under that key.
                If ms.HashTable.Contains("DataSet") Then
                    ds = DirectCast(ms.HashTable("DataSet"), DataSet)
                Else
                    ds = New System.Data.DataSet()
                    ms.HashTable.Add("DataSet", ds)
                End If
                ds.Tables.Add(Create_ColMap_From_WindowsForm)
                WinController.TransferControl(ms)
            End If
            Return True
        Catch e As Exception

            Return False
        End Try

    End Function


    ''' <summary>
    ''' The field names are read from the schema once per form. They serve as grid column keys, as
    ''' new-table column names and as Case labels below.
    ''' </summary>
    Private schColMap As New Interface411_ColumnMapping
    Dim mapTblName As String = schColMap.TableName
    Dim fldGuid As String = schColMap.Fn(Interface411_ColumnMapping.Fields.GUID)
    Dim fld411Guid As String = schColMap.Fn(Interface411_ColumnMapping.Fields.Interface411GUID)
    Dim fldIndex As String = schColMap.Fn(Interface411_ColumnMapping.Fields.Sort_Index)
    Dim fldTName As String = schColMap.Fn(Interface411_ColumnMapping.Fields.Table_Name)
    Dim fldFName As String = schColMap.Fn(Interface411_ColumnMapping.Fields.Field_Name)
    Dim fldCName As String = schColMap.Fn(Interface411_ColumnMapping.Fields.Custom_Name)


    ''' <summary>
    ''' Changing a row's table clears its field and rebuilds that row's field dropdown; edits to
    ''' other columns only set m_HasChanges.
    ''' </summary>
    Private Sub m_grdColumnMapping_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_grdColumnMapping.AfterCellUpdate
        m_HasChanges = True
        Dim txtGrid As Infragistics.Win.UltraWinGrid.UltraGrid
        If TypeOf sender Is UltraGrid Then
            txtGrid = sender
        Else
            Exit Sub
        End If

        Dim columnKey As String = e.Cell.Column.Key
        Select Case columnKey
            Case fldTName
                Call GridFieldNameDropdown(txtGrid, e.Cell)
            Case Else
                '   do nothing
        End Select
    End Sub

    Private Sub m_grdColumnMapping_BeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles m_grdColumnMapping.BeforeCellActivate
        Dim columnKey As String = e.Cell.Column.Key
        Select Case columnKey
            Case fldTName
                ' The table dropdown is rebuilt only when the parent's phone book flag differs
                ' from the one used at the last build.
                If DirectCast(Me.ParentForm, Frm411TemplateMain).Use_PhoneBook = m_usePhoneBook Then
                    'Do not update the table name column dropdown
                Else
                    Call UpdateCAIRSImportColumnDropdownForColumns()
                End If
            Case Else
                ' do nothing
        End Select
    End Sub
    ''' <summary>
    ''' The old field name is cleared first because it may not exist in the newly chosen table. The
    ''' list is set on the cell, so each row keeps its own field choices.
    ''' </summary>
    Private Sub GridFieldNameDropdown(ByVal grdUpdated As UltraGrid, ByVal cellTableName As UltraGridCell)
        cellTableName.Row.Cells(fldFName).Value = String.Empty
        Dim ValueTableName As String = cellTableName.Value.ToString
        Dim valueList As Infragistics.Win.IValueList
        Dim dt As DataTable
        dt = dropDownTable_StringFieldsFromTableName(ValueTableName)
        Dim mType As Infragistics.Win.UltraWinGrid.ColumnStyle
        valueList = Displays.BuildDropdownFromDataTable(dt, , mType)
        cellTableName.Row.Cells(fldFName).ValueList = valueList
        Properties.ColumnDropdownIsPreloaded(m_treeColumns.PrimaryDataSet.Tables(0).Columns(fldFName)) = True
    End Sub
    ''' <summary>
    ''' Returns key/display rows for the string and DateTime fields of the given table, or of the
    ''' phone book view in phone book mode.
    ''' </summary>
    Private Function dropDownTable_StringFieldsFromTableName(ByVal tblName As String) As DataTable
        Dim dtSelFields As New DataTable()
        dtSelFields.Columns.Add("ValueKEY", GetType(String))
        dtSelFields.Columns.Add("DataVALUE", GetType(String))
        Dim Schema As New Unique.CAIRS.Common.Helpers.Utility.Interface411.ByNumberSchema
        Dim fldColl As Unique.Utilities.DBFieldCollection = Nothing
        If m_usePhoneBook Then
            Dim theView As New Unique.CAIRS.Common.Schema.View.PhoneBookListingView
            fldColl = theView.ViewFields
        Else
            Dim d_schema As Unique.Utilities.IClsDataDefinition = Nothing

            ' Org data and the listing-subscriber key are matched directly; any other name, the
            ' blank entry included, goes to the schema lookup. If no schema comes back, fldColl
            ' stays Nothing and the table is returned with no rows.
            Select Case tblName
                Case Schema.OrgData.TableName
                    d_schema = Schema.OrgData
                Case Schema.TnListingSubcriber
                    d_schema = Schema.SubscriberMain
                Case Else

                    d_schema = Unique.CAIRS.Common.Schema.Utility.GetSchemaClassFromTableName(tblName)
            End Select

            If Not d_schema Is Nothing Then fldColl = d_schema.DataFields
        End If


        ' Subscriber last and first names are left out of every list, phone book mode included,
        ' whenever a field's PermName matches either one.
        Dim SkippedFieldName1 As String = Schema.SubscriberMain.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.Last_Name)
        Dim SkippedFieldName2 As String = Schema.SubscriberMain.Fn(Unique.CAIRS.Common.Schema.SubscriberMain.Fields.First_Name)

        With dtSelFields
            If Not fldColl Is Nothing Then
                For Each fld As Unique.Utilities.DBField In fldColl
                    'fix the first and last name not well-match
                    If fld.DataType Is GetType(String) OrElse fld.DataType Is GetType(System.DateTime) Then
                        If fld.PermName <> SkippedFieldName1 And fld.PermName <> SkippedFieldName2 Then
                            .Rows.Add(fld.PermName, Replace(fld.PermName, "_", " "))
                        End If
                    End If
                Next
            End If
        End With
        Return dtSelFields
    End Function
#End Region


    '---

    Private Class Template411BandManager
        Inherits UniqueBandManager

        ''' <summary>
        ''' Despite the parameter name, LoadDetails passes the template GUID here.
        ''' </summary>
        Public Sub New(ByVal p_buildingGuid As Guid)
            MyBase.New(MyActionSet(), New ColumnMapFactory(p_buildingGuid))
        End Sub

        Private Shared Function MyActionSet() As UniqueActionSet

            ' No action is given for the second or the last slot.
            Return New UniqueActionSet("Interface411ColumnMapping.LIST", Nothing, "Interface411ColumnMapping.INSERT", "Interface411ColumnMapping.UPDATE", "Interface411ColumnMapping.DELETE", Nothing)

        End Function

        ''' <summary>
        ''' Makes sure rows added in the grid belong to the template being edited.
        ''' </summary>
        Private Class ColumnMapFactory
            Inherits UniqueRowManagerFactory

            Private m_templateGuid As Guid

            Public Sub New(ByVal p_templateGuid As Guid)
                m_templateGuid = p_templateGuid
            End Sub
            Public Overrides Function CreateRowManagerForNewRow(ByVal newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As UniqueRowManager

                Dim rowMgr As UniqueRowManager = MyBase.CreateRowManagerForNewRow(newRow)

                Dim schemaCls As New Interface411_ColumnMapping

                ' By its name, UpdateFieldIfFound sets the new row's template GUID only when the
                ' row has that field, so inserted mappings carry their parent key.
                rowMgr.UpdateFieldIfFound(schemaCls.Fn(Interface411_ColumnMapping.Fields.Interface411GUID), m_templateGuid)

                Return rowMgr

            End Function

        End Class

    End Class
End Class
