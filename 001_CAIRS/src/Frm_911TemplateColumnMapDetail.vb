' Loads and edits the 911 column mappings for one interface record in an Infragistics grid, then
' writes them back. LoadDetails must run first: it stores the record GUID, format, input source
' and standard-only flag in fields that the dropdown builders, the AfterCellUpdate handler and
' Save_ColumnMapping all read later. Picking a table or switch source rebuilds the field list for
' its paired field cell from the database schema. Typing a literal Custom_Value clears those
' choices and truncates the value to the row's size column. Saving sends only rows with a mapping
' or value, and only after a cell update has set the change flag.
Imports CAIRS.ControlUtilities
Imports Unique.DTO.Table.Template911
Imports Unique.Framework.SystemSetting.Data.Interface911
Imports MivaVik
Imports System.Web
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Documents.Excel
Imports Unique.Framework.SystemSetting.Business.Interface911
Imports Unique.CAIRS.Common
Imports Unique.Framework.SystemSetting.Business
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Public Class Frm_911TemplateColumnMapDetail
    Inherits FrmGenericEditDetails
    Private WithEvents m_treeColumns As GridTreeController.UniqueGridTreeController
    ''' <summary>
    ''' Inner UltraGrid of the composite grdColumnMapping control; declaring it WithEvents is what
    ''' attaches m_grdColumnMapping_AfterCellUpdate through its Handles clause.
    ''' </summary>
    Private WithEvents m_grdColumnMapping As UltraGrid
    Private m_Interface911GUID As Guid
    ''' <summary>
    ''' Set to True by AfterCellUpdate and never reset in this class; it alone gates
    ''' Save_ColumnMapping through HasChanges.
    ''' </summary>
    Private m_HasChanges As Boolean = False
    ''' <summary>
    ''' Stored by LoadDetails so that later saves and Custom_Value length checks use the same
    ''' FormatManager format the grid was loaded with.
    ''' </summary>
    Private m_LastFormatType As Format911
    ''' <summary>
    ''' Chooses between the Emergency_Response_Location layout and the switch-column layout, both in
    ''' LoadDetails and when the table-name dropdown is built.
    ''' </summary>
    Private m_lastInputSource As InputDataSource
    ''' <summary>
    ''' When True, the table, Cisco and CALTETIX dropdowns offer the Standard tables, and the AS5300
    ''' columns are hidden.
    ''' </summary>
    Private m_standardOnly As Boolean

#Region " Constructors "

    Public Sub New()
        MyBase.New(New Actions.Interface911ColumnMapping, Nothing, False)

        InitializeComponent()
        ' Must follow InitializeComponent, because the designer creates grdColumnMapping;
        ' assigning to the WithEvents field is what hooks the grid's events.
        Me.m_grdColumnMapping = Me.grdColumnMapping.UltraGrid
    End Sub

#End Region

#Region "Load"

    ''' <summary>
    ''' Stores the arguments, asks WinController for the LIST of mappings, and binds the result. The
    ''' columns are then configured, which needs the columns from that binding. Call this before any
    ''' save, because Save_ColumnMapping reuses m_Interface911GUID.
    ''' </summary>
    Public Function LoadDetails(ByVal detailRecordGuid As Guid, ByVal formatType As Format911, ByVal inputSource As InputDataSource, standardOnly As Boolean) As Boolean
        m_LastFormatType = formatType
        m_lastInputSource = inputSource
        m_standardOnly = standardOnly
        m_Interface911GUID = detailRecordGuid

        Dim transObj As ModelState = New ModelState("Interface911ColumnMapping.LIST")
        transObj.HashTable("GUID") = detailRecordGuid
        transObj.HashTable.Add("Interface_911_Mapping_Table", m_LastFormatType)
        transObj.HashTable("Input_Data_Source") = m_lastInputSource
        transObj.HashTable("Standard_Records_Only") = m_standardOnly

        ' The loaded rows are read back from the same HashTable under "DataSet" once the transfer
        ' returns.
        WinController.TransferControl(transObj)


        Me.m_grdColumnMapping.DataSource = CType(transObj.HashTable("DataSet"), DataSet)
        Me.m_grdColumnMapping.DataBind()

        ' Column settings and value lists refer to bound columns by key, so both calls must follow
        ' DataBind.
        Column911Permissions()
        UpdateTableNameDropdown()

        ' Emergency-response sources use no switch mappings, so all three source/field pairs are
        ' hidden and none of their dropdowns are built.
        If m_lastInputSource = InputDataSource.Emergency_Response_Location Then
            HideCustomSwitchColumns()
        Else

            UpdateCiscoColumnDropdownForColumns()

            ' Standard-only mode hides the AS5300 columns and never builds their dropdown. Cisco
            ' and CALTETIX stay available.
            If m_standardOnly Then
                HideNonStandardColumns()
            Else
                UpdateAS5300ColumnDropdownForColumns()
            End If
            UpdateCALTETIXColumnDropdownForColumns()
        End If


    End Function

    ''' <summary>
    ''' Hides all six switch columns (Cisco, AS5300 and CALTETIX source and field). LoadDetails
    ''' calls this only for the Emergency_Response_Location input source.
    ''' </summary>
    Private Sub HideCustomSwitchColumns()
        With Me.m_grdColumnMapping.DisplayLayout.Bands(0)
            .Columns("Cisco_Custom_Mapping_Source").Hidden = True
            .Columns("Cisco_Custom_Mapping_Field").Hidden = True
            .Columns("AS5300_Custom_Mapping_Source").Hidden = True
            .Columns("AS5300_Custom_Mapping_Field").Hidden = True
            .Columns("CALTETIX_Custom_Mapping_Source").Hidden = True
            .Columns("CALTETIX_Custom_Mapping_Field").Hidden = True
        End With
    End Sub

    ''' <summary>
    ''' Hides only the AS5300 pair; the Cisco and CALTETIX columns stay visible in standard-only
    ''' mode.
    ''' </summary>
    Private Sub HideNonStandardColumns()
        With Me.m_grdColumnMapping.DisplayLayout.Bands(0)
            .Columns("AS5300_Custom_Mapping_Source").Hidden = True
            .Columns("AS5300_Custom_Mapping_Field").Hidden = True
        End With
    End Sub

    ''' <summary>
    ''' Opens the band for updates, makes every mapping column an editable DropDownList, and makes
    ''' Custom_Value free text that enters edit mode on a single click. DropDownList restricts
    ''' entries to the value lists attached afterwards, so those lists decide what can be chosen.
    ''' </summary>
    Private Sub Column911Permissions()

        With Me.m_grdColumnMapping.DisplayLayout.Bands(0)

            .Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True

            .Columns(StateItems.Template911.Custom_Mapping_Table).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            .Columns(StateItems.Template911.Custom_Mapping_Field).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            .Columns("Cisco_Custom_Mapping_Source").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            .Columns("Cisco_Custom_Mapping_Field").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            .Columns("AS5300_Custom_Mapping_Source").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            .Columns("AS5300_Custom_Mapping_Field").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            .Columns("CALTETIX_Custom_Mapping_Source").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            .Columns("CALTETIX_Custom_Mapping_Field").CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            .Columns(StateItems.Template911.Custom_Value).CellActivation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit

            .Columns(StateItems.Template911.Custom_Value).CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.Edit

            .Columns(StateItems.Template911.Custom_Mapping_Table).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
            .Columns(StateItems.Template911.Custom_Mapping_Field).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
            .Columns("Cisco_Custom_Mapping_Source").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
            .Columns("Cisco_Custom_Mapping_Field").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
            .Columns("AS5300_Custom_Mapping_Source").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
            .Columns("AS5300_Custom_Mapping_Field").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
            .Columns("CALTETIX_Custom_Mapping_Source").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
            .Columns("CALTETIX_Custom_Mapping_Field").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownList
            .Columns(StateItems.Template911.Custom_Value).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Edit

        End With


    End Sub


#Region "Table Name Dropdowns"

    ''' <summary>
    ''' Every dropdown built from this starts with a blank row whose key is String.Empty and whose
    ''' display is a single space, so the user can clear a selection. Save treats an empty string as
    ''' unmapped.
    ''' </summary>
    Private Function UpdateTableNameDropdown__Initialize() As DataTable
        Dim dtDrop As DataTable

        dtDrop = New DataTable
        dtDrop.Columns.Add("ValueKEY", GetType(String))
        dtDrop.Columns.Add("DataVALUE", GetType(String))

        UpdateTableNameDropdown__AddRow(dtDrop, String.Empty, " ")

        Return dtDrop
    End Function

    ''' <summary>
    ''' Builds one value list and attaches it to the whole Custom_Mapping_Table column, so every row
    ''' offers the same tables.
    ''' </summary>
    Private Sub UpdateTableNameDropdown()
        Dim dt_dropDown As DataTable


        dt_dropDown = UpdateTableNameDropdown__Initialize()

        If m_lastInputSource = InputDataSource.Emergency_Response_Location Then
            UpdateTableNameDropdown_EmergencyResponseLocation(dt_dropDown)
        Else
            UpdateTableNameDropdown_Standard(dt_dropDown)
        End If


        UpdateTableNameDropdown__ApplyToGrid(dt_dropDown, StateItems.Template911.Custom_Mapping_Table)
    End Sub

    ''' <summary>
    ''' Sets the list at column level, which is unlike GridFieldNameDropdown: that one sets field
    ''' lists per cell, because each row's fields depend on its own table choice.
    ''' </summary>
    Private Sub UpdateTableNameDropdown__ApplyToGrid(dtDrop As DataTable, tableNameColumn As String)
        Dim cs As New Infragistics.Win.UltraWinGrid.ColumnStyle
        Dim vlsTableDisplay As Infragistics.Win.IValueList


        vlsTableDisplay = Displays.BuildDropdownFromDataTable(dtDrop, Nothing, cs)
        Me.m_grdColumnMapping.DisplayLayout.Bands(0).Columns(tableNameColumn).ValueList = vlsTableDisplay
    End Sub

    ''' <summary>
    ''' Only the second entry has a display text that differs from its key.
    ''' </summary>
    Private Sub UpdateTableNameDropdown_EmergencyResponseLocation(ByVal dtDrop As DataTable)
        UpdateTableNameDropdown__AddRow(dtDrop, "Building")
        UpdateTableNameDropdown__AddRow(dtDrop, "BuildingEmergencyResponseLocation", "Emergency Response Location")
    End Sub

    ''' <summary>
    ''' Standard-only mode offers six schema tables. Otherwise the list also starts with NONE,
    ''' COMPANY NAME and BUILDING ROOM, which GridFieldNameDropdown handles as pseudo tables with a
    ''' single fixed field.
    ''' </summary>
    Private Sub UpdateTableNameDropdown_Standard(ByVal dtDrop As DataTable)

        If m_standardOnly Then
            UpdateTableNameDropdown__AddRow(dtDrop, "Site")
            UpdateTableNameDropdown__AddRow(dtDrop, "Building")

            UpdateTableNameDropdown__AddRow(dtDrop, "CrossConnect")
            UpdateTableNameDropdown__AddRow(dtDrop, "NumberPlanListing")

            UpdateTableNameDropdown__AddRow(dtDrop, "StandardDirectory")
            UpdateTableNameDropdown__AddRow(dtDrop, "StandardSetDevice")
        Else
            UpdateTableNameDropdown__AddRow(dtDrop, "NONE")
            UpdateTableNameDropdown__AddRow(dtDrop, "COMPANY NAME")
            UpdateTableNameDropdown__AddRow(dtDrop, "BUILDING ROOM")

            UpdateTableNameDropdown__AddRow(dtDrop, "NumberPlanListing")
            UpdateTableNameDropdown__AddRow(dtDrop, "NumberPlanMain")
            UpdateTableNameDropdown__AddRow(dtDrop, "Building")

            UpdateTableNameDropdown__AddRow(dtDrop, "CrossConnect")

            UpdateTableNameDropdown__AddRow(dtDrop, "SubscriberMain")
            UpdateTableNameDropdown__AddRow(dtDrop, "SetMain")
            UpdateTableNameDropdown__AddRow(dtDrop, "DirectoryLine")

            UpdateTableNameDropdown__AddRow(dtDrop, "Site")
            UpdateTableNameDropdown__AddRow(dtDrop, "OrgData")
            UpdateTableNameDropdown__AddRow(dtDrop, "PortDetail")

            UpdateTableNameDropdown__AddRow(dtDrop, "SetType")
        End If

    End Sub

    ''' <summary>
    ''' Derives the display text by turning underscores into spaces: a key "Some_Table" would show
    ''' as "Some Table". None of the names passed in here contain underscores, so each displays as
    ''' its key.
    ''' </summary>
    Private Sub UpdateTableNameDropdown__AddRow(ByVal dtDrop As DataTable, ByVal tableName As String)
        UpdateTableNameDropdown__AddRow(dtDrop, tableName, Replace(tableName, "_", " "))
    End Sub
    ''' <summary>
    ''' Values go in ValueKEY, DataVALUE order to match the columns created by
    ''' UpdateTableNameDropdown__Initialize.
    ''' </summary>
    Private Sub UpdateTableNameDropdown__AddRow(ByVal dtDrop As DataTable, ByVal tableName As String, displayName As String)
        dtDrop.Rows.Add(New Object() {tableName, displayName})
    End Sub

#End Region

#Region "Cisco Column Dropdowns"

    ''' <summary>
    ''' Applies to the Cisco source column only. The Cisco field column gets its list per cell once
    ''' a source is picked in AfterCellUpdate.
    ''' </summary>
    Private Sub UpdateCiscoColumnDropdownForColumns()
        Dim dt_CiscoDropList As DataTable

        dt_CiscoDropList = UpdateTableNameDropdown__Initialize()

        UpdateTableNameDropdown__AddRow(dt_CiscoDropList, "CiscoPhone")
        UpdateTableNameDropdown__AddRow(dt_CiscoDropList, "CiscoDirectory")
        UpdateTableNameDropdown__AddRow(dt_CiscoDropList, "Site")
        UpdateTableNameDropdown__AddRow(dt_CiscoDropList, "Building")
        UpdateTableNameDropdown__AddRow(dt_CiscoDropList, "CrossConnect")
        If Me.m_standardOnly Then
            UpdateTableNameDropdown__AddRow(dt_CiscoDropList, "StandardDirectory")
            UpdateTableNameDropdown__AddRow(dt_CiscoDropList, "StandardSetDevice")
        End If

        UpdateTableNameDropdown__ApplyToGrid(dt_CiscoDropList, "Cisco_Custom_Mapping_Source")
    End Sub

#End Region

#Region "AS5300 Column Dropdowns"

    ''' <summary>
    ''' LoadDetails skips this in standard-only mode and for emergency-response sources, so the
    ''' AS5300 source column then has no value list.
    ''' </summary>
    Private Sub UpdateAS5300ColumnDropdownForColumns()
        Dim dt_AS5300DropList As DataTable

        dt_AS5300DropList = UpdateTableNameDropdown__Initialize()

        UpdateTableNameDropdown__AddRow(dt_AS5300DropList, "AS5300Phone")
        UpdateTableNameDropdown__AddRow(dt_AS5300DropList, "Site")
        UpdateTableNameDropdown__AddRow(dt_AS5300DropList, "Building")
        UpdateTableNameDropdown__AddRow(dt_AS5300DropList, "CrossConnect")

        UpdateTableNameDropdown__ApplyToGrid(dt_AS5300DropList, "AS5300_Custom_Mapping_Source")
    End Sub
#End Region

#Region "CALTETIX Column Dropdowsn"

    ''' <summary>
    ''' CALTETIX sources also offer the Standard tables when only standard records are shown.
    ''' </summary>
    Private Sub UpdateCALTETIXColumnDropdownForColumns()
        Dim dt_CALTETIXDropList As DataTable
        dt_CALTETIXDropList = UpdateTableNameDropdown__Initialize()

        UpdateTableNameDropdown__AddRow(dt_CALTETIXDropList, "CALTETIXAddress")
        UpdateTableNameDropdown__AddRow(dt_CALTETIXDropList, "Site")
        UpdateTableNameDropdown__AddRow(dt_CALTETIXDropList, "Building")
        UpdateTableNameDropdown__AddRow(dt_CALTETIXDropList, "CrossConnect")
        If Me.m_standardOnly Then
            UpdateTableNameDropdown__AddRow(dt_CALTETIXDropList, "StandardDirectory")
            UpdateTableNameDropdown__AddRow(dt_CALTETIXDropList, "StandardSetDevice")
        End If

        ' Like the Cisco list, this is attached only to the source column; field choices follow
        ' per row.
        UpdateTableNameDropdown__ApplyToGrid(dt_CALTETIXDropList, "CALTETIX_Custom_Mapping_Source")
    End Sub

#End Region

#End Region

#Region "Save"
    ''' <summary>
    ''' Turns the grid into a DataTable for saving. Column names come from
    ''' Interface911_ColumnMapping.Fn, while grid values are read by literal column keys. Renaming
    ''' either side therefore breaks the mapping between them. The columns are added without a type,
    ''' so they are String columns.
    ''' </summary>
    Friend Function Create_ColMapFrom_WindowsForm() As DataTable
        Dim dtData As New DataTable("Interface_911_Custom_Table")


        ' This instance is used only to resolve the persisted field names.
        Dim objDummy As New Interface911_ColumnMapping
        Dim strInterface911_Mapping_Table As String = objDummy.Fn(Interface911_ColumnMapping.Fields.Index_911)
        Dim strCustom_Mapping_Table As String = objDummy.Fn(Interface911_ColumnMapping.Fields.Table_Name)
        Dim strCustom_Mapping_Field As String = objDummy.Fn(Interface911_ColumnMapping.Fields.Field_Name)
        Dim strCisco_Custom_Mapping_Source As String = objDummy.Fn(Interface911_ColumnMapping.Fields.Cisco_Source_Name)
        Dim strCisco_Custom_Mapping_Field As String = objDummy.Fn(Interface911_ColumnMapping.Fields.Cisco_Field_Name)
        Dim strAS5300_Custom_Mapping_Source As String = objDummy.Fn(Interface911_ColumnMapping.Fields.AS5300_Source_Name)
        Dim strAS5300_Custom_Mapping_Field As String = objDummy.Fn(Interface911_ColumnMapping.Fields.AS5300_Field_Name)
        Dim strCALTETIX_Custom_Mapping_Source As String = objDummy.Fn(Interface911_ColumnMapping.Fields.CALTETIX_Source_Name)
        Dim strCALTETIX_Custom_Mapping_Field As String = objDummy.Fn(Interface911_ColumnMapping.Fields.CALTETIX_Field_Name)
        Dim strCustom_Value As String = objDummy.Fn(Interface911_ColumnMapping.Fields.Set_Value)

        dtData.Columns.Add(strInterface911_Mapping_Table)
        dtData.Columns.Add(strCustom_Mapping_Table)
        dtData.Columns.Add(strCustom_Mapping_Field)
        dtData.Columns.Add(strCustom_Value)

        dtData.Columns.Add(strCisco_Custom_Mapping_Source)
        dtData.Columns.Add(strCisco_Custom_Mapping_Field)

        dtData.Columns.Add(strAS5300_Custom_Mapping_Source)
        dtData.Columns.Add(strAS5300_Custom_Mapping_Field)

        dtData.Columns.Add(strCALTETIX_Custom_Mapping_Source)
        dtData.Columns.Add(strCALTETIX_Custom_Mapping_Field)

        ' The format manager may be Nothing, which the loop checks before it fills the index
        ' column.
        Dim formatMgr As IFormatManager = FormatManager.GetFormat(m_LastFormatType)
        Dim dr As DataRow
        Dim grdRow As UltraGridRow
        For Each grdRow In Me.m_grdColumnMapping.Rows
            ' A row is kept if any of the eight field, value, source or switch-field cells is
            ' non-empty. Custom_Mapping_Table is not tested, so a row with only a table chosen is
            ' dropped: choosing a table clears the field unless it is a pseudo table. DBNull cells
            ' convert to an empty string and count as empty.
            If grdRow.Cells("Custom_Mapping_Field").Value.ToString <> String.Empty _
                Or grdRow.Cells("Custom_Value").Value.ToString <> String.Empty _
                Or grdRow.Cells("Cisco_Custom_Mapping_Source").Value.ToString <> String.Empty _
                Or grdRow.Cells("Cisco_Custom_Mapping_Field").Value.ToString <> String.Empty _
                Or grdRow.Cells("AS5300_Custom_Mapping_Source").Value.ToString <> String.Empty _
                Or grdRow.Cells("AS5300_Custom_Mapping_Field").Value.ToString <> String.Empty _
                Or grdRow.Cells("CALTETIX_Custom_Mapping_Source").Value.ToString <> String.Empty _
                Or grdRow.Cells("CALTETIX_Custom_Mapping_Field").Value.ToString <> String.Empty _
                Then

                dr = dtData.NewRow

                ' The Index_911 column is filled only when the format defines a column mapping.
                ' Its grid key comes from CustomFieldName; otherwise the column stays DBNull in
                ' the saved row.
                If Not formatMgr Is Nothing _
                    AndAlso formatMgr.HasColumnMapping Then
                    dr.Item(strInterface911_Mapping_Table) = grdRow.Cells(formatMgr.CustomFieldName).Value.ToString
                End If

                dr.Item(strCustom_Mapping_Table) = grdRow.Cells("Custom_Mapping_Table").Value.ToString
                dr.Item(strCustom_Mapping_Field) = grdRow.Cells("Custom_Mapping_Field").Value.ToString

                dr.Item(strCisco_Custom_Mapping_Source) = grdRow.Cells("Cisco_Custom_Mapping_Source").Value.ToString
                dr.Item(strCisco_Custom_Mapping_Field) = grdRow.Cells("Cisco_Custom_Mapping_Field").Value.ToString

                dr.Item(strAS5300_Custom_Mapping_Source) = grdRow.Cells("AS5300_Custom_Mapping_Source").Value.ToString
                dr.Item(strAS5300_Custom_Mapping_Field) = grdRow.Cells("AS5300_Custom_Mapping_Field").Value.ToString

                dr.Item(strCALTETIX_Custom_Mapping_Source) = grdRow.Cells("CALTETIX_Custom_Mapping_Source").Value.ToString
                dr.Item(strCALTETIX_Custom_Mapping_Field) = grdRow.Cells("CALTETIX_Custom_Mapping_Field").Value.ToString

                dr.Item(strCustom_Value) = grdRow.Cells("Custom_Value").Value.ToString

                dtData.Rows.Add(dr)
            End If
        Next

        Return dtData
    End Function

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Return m_HasChanges
        End Get
    End Property

    ''' <summary>
    ''' Does nothing unless a cell was updated since load. It sends an UPDATE keyed by the GUID from
    ''' LoadDetails, with the rows from Create_ColMapFrom_WindowsForm placed inside a DataSet.
    ''' Logging is turned off for this action.
    ''' </summary>
    Friend Sub Save_ColumnMapping(ByVal formatType As Format911)
        If Me.HasChanges Then
            Dim transObj As ModelState = New ModelState("Interface911ColumnMapping.UPDATE")
            transObj.LogAction = False
            transObj.HashTable("GUID") = m_Interface911GUID

            Dim ds As DataSet
            ' Reuses a DataSet already present under "DataSet" in the HashTable; otherwise it
            ' creates one and registers it, so the table is always added to the DataSet that
            ' TransferControl receives.
            If transObj.HashTable.Contains("DataSet") Then
                ds = CType(transObj.HashTable("DataSet"), DataSet)
            Else
                ds = New DataSet
                transObj.HashTable.Add("DataSet", ds)
            End If

            ds.Tables.Add(Me.Create_ColMapFrom_WindowsForm)

            WinController.TransferControl(transObj)

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Keeps each row in one of two states: mapped to a table or source field, or holding a literal
    ''' Custom_Value. Picking a non-empty table or source clears the value, and typing a value
    ''' clears the table and all three sources. Any cell update marks the form changed, even when
    ''' the sender is not a grid.
    ''' </summary>
    Private Sub m_grdColumnMapping_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_grdColumnMapping.AfterCellUpdate

        Dim grdUpdated As Infragistics.Win.UltraWinGrid.UltraGrid
        Dim onEventColumnName As String

        m_HasChanges = True

        If TypeOf (sender) Is UltraGrid Then
            grdUpdated = CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid)
        Else
            Exit Sub
        End If

        onEventColumnName = CType(e.Cell, Infragistics.Win.UltraWinGrid.UltraGridCell).Column.Key

        Select Case onEventColumnName
            Case StateItems.Template911.Custom_Mapping_Table
                ' The paired field cell is cleared and gets a new list before Custom_Value is
                ' cleared. Choosing the blank row still rebuilds the list, but leaves Custom_Value
                ' alone.
                GridFieldNameDropdown(grdUpdated, e.Cell, StateItems.Template911.Custom_Mapping_Field)
                If e.Cell.Row.Cells(StateItems.Template911.Custom_Mapping_Table).Value.ToString <> "" Then
                    e.Cell.Row.Cells(StateItems.Template911.Custom_Value).Value = String.Empty
                End If


            Case StateItems.Template911.Custom_Mapping_Field
                ' Pairs with the NONE preset in GridFieldNameDropdown. If a field that was
                ' auto-set to "NONE" is cleared, the table is cleared too, so the row returns to
                ' unmapped. The Cisco, AS5300 and CALTETIX field cases below do the same for their
                ' source cells.
                If e.Cell.OriginalValue.ToString = "NONE" AndAlso e.Cell.Value.ToString = "" Then
                    e.Cell.Row.Cells(StateItems.Template911.Custom_Mapping_Table).Value = String.Empty
                End If

            Case "Cisco_Custom_Mapping_Source"
                GridFieldNameDropdown(grdUpdated, e.Cell, "Cisco_Custom_Mapping_Field")
                If e.Cell.Row.Cells("Cisco_Custom_Mapping_Source").Value.ToString <> "" Then
                    e.Cell.Row.Cells(StateItems.Template911.Custom_Value).Value = String.Empty
                End If


            Case "Cisco_Custom_Mapping_Field"
                If e.Cell.OriginalValue.ToString = "NONE" AndAlso e.Cell.Value.ToString = "" Then
                    e.Cell.Row.Cells("Cisco_Custom_Mapping_Source").Value = String.Empty
                End If

            Case "AS5300_Custom_Mapping_Source"
                GridFieldNameDropdown(grdUpdated, e.Cell, "AS5300_Custom_Mapping_Field")
                If e.Cell.Row.Cells("AS5300_Custom_Mapping_Source").Value.ToString <> "" Then
                    e.Cell.Row.Cells(StateItems.Template911.Custom_Value).Value = String.Empty
                End If


            Case "AS5300_Custom_Mapping_Field"
                If e.Cell.OriginalValue.ToString = "NONE" AndAlso e.Cell.Value.ToString = "" Then
                    e.Cell.Row.Cells("AS5300_Custom_Mapping_Source").Value = String.Empty
                End If

            Case "CALTETIX_Custom_Mapping_Source"
                GridFieldNameDropdown(grdUpdated, e.Cell, "CALTETIX_Custom_Mapping_Field")
                If e.Cell.Row.Cells("CALTETIX_Custom_Mapping_Source").Value.ToString <> "" Then
                    e.Cell.Row.Cells(StateItems.Template911.Custom_Value).Value = String.Empty
                End If


            Case "CALTETIX_Custom_Mapping_Field"
                If e.Cell.OriginalValue.ToString = "NONE" AndAlso e.Cell.Value.ToString = "" Then
                    e.Cell.Row.Cells("CALTETIX_Custom_Mapping_Source").Value = String.Empty
                End If

            Case StateItems.Template911.Custom_Value

                ' Skips DBNull and empty input, so clearing Custom_Value never wipes the mappings.
                If Not IsDBNull(e.Cell.Row.Cells(StateItems.Template911.Custom_Value).Value) Then
                    If e.Cell.Row.Cells(StateItems.Template911.Custom_Value).Value.ToString <> "" Then
                        e.Cell.Row.Cells(StateItems.Template911.Custom_Mapping_Table).Value = String.Empty

                        e.Cell.Row.Cells("Cisco_Custom_Mapping_Source").Value = String.Empty
                        e.Cell.Row.Cells("AS5300_Custom_Mapping_Source").Value = String.Empty
                        e.Cell.Row.Cells("CALTETIX_Custom_Mapping_Source").Value = String.Empty

                        Dim fm911 As IFormatManager = FormatManager.GetFormat(m_LastFormatType)

                        ' CustomSizeName names a grid column that holds the maximum length for
                        ' this row's value. Formats that leave it empty skip truncation.
                        If Not fm911 Is Nothing AndAlso fm911.CustomSizeName <> "" Then
                            Dim lngCustom_Value_Length As Integer = CType(e.Cell.Row.Cells(fm911.CustomSizeName).Value, Integer)

                            ' Worked example: with a size of 10, "ABCDEFGHIJKL" (12 characters)
                            ' becomes "ABCDEFGHIJ". Trim then removes any spaces at the cut, so
                            ' "ABCDEFGH  XY" becomes "ABCDEFGH". Values within the limit are not
                            ' trimmed.
                            If Len(e.Cell.Row.Cells(StateItems.Template911.Custom_Value).Value) > lngCustom_Value_Length Then
                                e.Cell.Row.Cells(StateItems.Template911.Custom_Value).Value = Trim(Strings.Left(e.Cell.Row.Cells(StateItems.Template911.Custom_Value).Value.ToString, lngCustom_Value_Length))
                            End If
                        End If
                    End If
                End If
        End Select


    End Sub

    ''' <summary>
    ''' cellBillableCostType is the table or source cell that just changed, and columnToUpdate is
    ''' its paired field column. The field cell is cleared first, so a field from the previous table
    ''' never survives. Each pseudo table gets a one-item list and its field is preset to that same
    ''' text. Any other value lists the schema fields of the named table.
    ''' </summary>
    Private Sub GridFieldNameDropdown(ByVal grdUpdated As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal cellBillableCostType As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal columnToUpdate As String)
        Dim cs As New Infragistics.Win.UltraWinGrid.ColumnStyle
        Dim objdtTableFields As DataTable
        Dim vlsTableFieldDisplay As Infragistics.Win.IValueList = Nothing

        cellBillableCostType.Row.Cells(columnToUpdate).Value = String.Empty

        Select Case cellBillableCostType.Value.ToString
            Case "NONE"
                Dim vls As New Infragistics.Win.ValueList
                vls.ValueListItems.Add("NONE", "NONE")
                vlsTableFieldDisplay = vls
                cellBillableCostType.Row.Cells(columnToUpdate).Value = "NONE"

            Case "COMPANY NAME"
                Dim vls As New Infragistics.Win.ValueList
                vls.ValueListItems.Add("COMPANY NAME", "COMPANY NAME")
                vlsTableFieldDisplay = vls
                cellBillableCostType.Row.Cells(columnToUpdate).Value = "COMPANY NAME"

            Case "BUILDING ROOM"
                Dim vls As New Infragistics.Win.ValueList
                vls.ValueListItems.Add("BUILDING ROOM", "BUILDING ROOM")
                vlsTableFieldDisplay = vls
                cellBillableCostType.Row.Cells(columnToUpdate).Value = "BUILDING ROOM"

            Case Else
                ' A blank selection also reaches this branch. If no schema class is found, the
                ' field list is empty rather than Nothing.
                objdtTableFields = dropDownTable_StringFieldsFromTableName(cellBillableCostType.Value.ToString)
                vlsTableFieldDisplay = Displays.BuildDropdownFromDataTable(objdtTableFields, Nothing, cs)
        End Select

        ' Set on the cell rather than the column, so rows with different tables keep their own
        ' field choices.
        cellBillableCostType.Row.Cells(columnToUpdate).ValueList = vlsTableFieldDisplay

    End Sub

    ''' <summary>
    ''' Builds field choices for a table from its schema class. Guid-typed fields are left out. The
    ''' key is PermName and the display replaces underscores with spaces, so "Floor_Code" would show
    ''' as "Floor Code". Unlike the table lists, this list has no blank first row. An unknown table
    ''' name gives a table with columns but no rows.
    ''' </summary>
    Private Function dropDownTable_StringFieldsFromTableName(ByVal tblName As String) As DataTable

        Dim schemaObj As IClsDatabaseSchema = Schema.Utility.GetSchemaClassFromTableName(tblName)

        Dim dtDrop As DataTable = New DataTable
        dtDrop.Columns.Add("ValueKEY", GetType(String))
        dtDrop.Columns.Add("DataVALUE", GetType(String))

        If Not schemaObj Is Nothing Then
            Dim fieldColl As DBFieldCollection = CType(schemaObj, IClsDataDefinition).DataFields
            For Each f As DBField In fieldColl
                If Not f.DataType Is GetType(Guid) Then
                    dtDrop.Rows.Add(New Object() {f.PermName, Replace(f.PermName, "_", " ")})
                End If
            Next
        End If
        Return dtDrop
    End Function

End Class
