' Data access for switch setting definitions, sorted by name, then category. A custom action lists
' the definitions of one setting type, keeping those whose Switch_Type is null, zero or equal to
' the requested switch type. Inserting a definition also creates its settings: after the base
' insert, the same DataSet is turned into common setting rows for Setting_Type 2 and per-switch
' global setting rows for Setting_Type 1. Each of those rows gets an initial value parsed from the
' description. The rows are then inserted through SwitchCommonSetting and SwitchGlobalSetting, in
' that order, with this instance's privileges.
Imports Unique.Cairs.Constants
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Search

Public Class SwitchSettingDefinition
    Inherits DAOBase

#Region " Public Interface "

#End Region

#Region " Private Interface "

#End Region

#Region " Overriders "

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim baseHelper As New DAOBase.DAOBaseHelper("SwitchSettingDefinition", DAOBase.DAOBaseHelper.Options.None)
        baseHelper.PrimarySortField = Common.Schema.SwitchSettingDefinition.Fields.Setting_Name.ToString
        baseHelper.SecondarySortField = Common.Schema.SwitchSettingDefinition.Fields.Setting_Category.ToString
        baseHelper.SourceSchema = New Common.Schema.SwitchSettingDefinition
        baseHelper.Actions.SelectKey = "SwitchSettingDefinition.SELECT"
        baseHelper.Actions.InsertKey = "SwitchSettingDefinition.INSERT"
        baseHelper.Actions.DeleteKey = "SwitchSettingDefinition.DELETE"
        baseHelper.Actions.UpdateKey = "SwitchSettingDefinition.UPDATE"
        baseHelper.Actions.ListKey = "SwitchSettingDefinition.LIST"
        baseHelper.Actions.InsertBeginKey = "SwitchSettingDefinition.INSERT.BEGIN"
        baseHelper.Displays.InsertUpdate = "SwitchSettingDefinition.InsertUpdate"
        baseHelper.Displays.List = "SwitchSettingDefinition.List"
        Return baseHelper
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "SwitchSettingDefinition.LIST.LISTDEFINITIONSBYTYPE"
                Do_ListDefinitionsByType(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub Do_ListDefinitionsByType(ByVal p_modelState As Utilities.ModelState)
        Dim definitionTypeSearchGroup As New Group(SearchOperator.And)
        ' "SwitchSettingType" is compared to Setting_Type as an Int32, so callers pass the enum
        ' value or a number.
        definitionTypeSearchGroup.AddItemToSearch(New Item(Common.Schema.SwitchSettingDefinition.Fields.Setting_Type.ToString, "=", p_modelState.HashTable.Item("SwitchSettingType"), DbType.Int32))
        Dim retDatSet As DataSet = MyBase.DoList_WithSearch(p_modelState, definitionTypeSearchGroup)

        ' CInt of a missing entry is 0; since only nonzero Switch_Type values are compared, 0
        ' keeps just the null and zero rows.
        Dim SwitchType As Integer = CInt(p_modelState.HashTable.Item("SwitchType"))

        'loop through dataset and delete any rows that do not match the passed in filter
        For i As Integer = retDatSet.Tables(0).Rows.Count - 1 To 0 Step -1
            Dim filterHasMatch As Boolean
            ' For example, with SwitchType 3, rows with Switch_Type 3, 0 or null are kept and a
            ' row with 5 is deleted.
            If Not retDatSet.Tables(0).Rows(i).Item(Common.Schema.SwitchSettingDefinition.Fields.Switch_Type.ToString) Is DBNull.Value AndAlso CType(retDatSet.Tables(0).Rows(i).Item(Common.Schema.SwitchSettingDefinition.Fields.Switch_Type.ToString), Integer) <> 0 Then
                filterHasMatch = CType(retDatSet.Tables(0).Rows(i).Item(Common.Schema.SwitchSettingDefinition.Fields.Switch_Type.ToString), Integer) = SwitchType
            Else
                filterHasMatch = True
            End If

            If filterHasMatch Then
                Continue For
            End If

            retDatSet.Tables(0).Rows(i).Delete()
        Next
        ' Removes the deleted rows from the table, so the caller receives only the kept
        ' definitions, all marked unchanged.
        retDatSet.AcceptChanges()

        p_modelState.HashTable.Add("DataSet", retDatSet)
    End Sub

    Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoInsert(p_modelState)

        Dim ds_SwitchSettingDefinition As DataSet = New DataSet
        ' The DataSet passed to the insert is read back after the base insert; its GUID column
        ' becomes the SettingGUID of every derived row, and New Guid throws if a definition has no
        ' GUID by then.
        ds_SwitchSettingDefinition = CType(p_modelState.HashTable.Item("DataSet"), DataSet)

        Dim ds_SwitchCommonSetting As DataSet = New DataSet
        ds_SwitchCommonSetting = Me.UpdateCommonSetting(ds_SwitchSettingDefinition)

        Dim param_CommonSetting As New Utilities.ModelState("SwitchCommonSetting.INSERT")
        param_CommonSetting.HashTable.Add("DataSet", ds_SwitchCommonSetting)
        Dim bus_SwitchCommonSetting As New SwitchCommonSetting
        ' The common settings are inserted before the global settings are built, each through its
        ' own DAO's ProcessRequest with m_UserPrivs.
        bus_SwitchCommonSetting.ProcessRequest(param_CommonSetting, m_UserPrivs)

        Dim ds_SwitchGlobalSetting As DataSet = New DataSet
        ds_SwitchGlobalSetting = Me.UpdateGlobalSetting(ds_SwitchSettingDefinition)

        Dim param_GlobalSetting As New Utilities.ModelState("SwitchGlobalSetting.INSERT")
        param_GlobalSetting.HashTable.Add("DataSet", ds_SwitchGlobalSetting)
        Dim bus_SwitchGlobalSetting As New SwitchGlobalSetting
        bus_SwitchGlobalSetting.ProcessRequest(param_GlobalSetting, m_UserPrivs)
    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoUpdate(p_modelState)
    End Sub

    ''' <summary>
    ''' Same parsing as SwitchCommonSetting.GetDefaultInitialValue: "Level:High!x" gives "High",
    ''' while "a!b:c" gives an empty string because '!' comes before ':'.
    ''' </summary>
    Public Function GetDefaultInitialValue(ByVal Description As String) As String
        Dim Result As String = ""
        Dim StartPosition As Integer = Description.IndexOf(":")
        Dim EndPosition As Integer = Description.IndexOf("!")
        If StartPosition = -1 Or EndPosition = -1 Or StartPosition > EndPosition Then
            Return Result
        End If
        StartPosition += 1
        EndPosition -= 1
        Dim Length As Integer = EndPosition - StartPosition + 1
        Result = Description.Substring(StartPosition, Length)
        Return Result
    End Function

    ''' <summary>
    ''' Returns a new DataSet whose single table has the SwitchCommonSettingsDetailed view's shape
    ''' and holds one row per definition with Setting_Type 2.
    ''' </summary>
    Public Function UpdateCommonSetting(ByVal ds_SwitchSettingDefinition As DataSet) As DataSet
        Dim dt_CommonSetting As DataTable = ds_SwitchSettingDefinition.Tables(0)
        ' Select all COMMON setting from the returned definition dataset
        Dim gs_rows() As DataRow = dt_CommonSetting.Select(Common.Schema.SwitchSettingDefinition.Fields.Setting_Type.ToString & " = 2")
        ' Create a DataTable as result for SwitchCommonSetting
        Dim dt_CommonSettingsDetailed As DataTable = New DataTable
        dt_CommonSettingsDetailed = Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Common.Schema.View.SwitchCommonSettingsDetailed, False, False)

        For Each row As DataRow In gs_rows
            Dim resultRow = dt_CommonSettingsDetailed.NewRow
            resultRow.Item(Common.Schema.View.SwitchCommonSettingsDetailed.Fields.Setting_Name.ToString) = row.Item(Common.Schema.SwitchSettingDefinition.Fields.Setting_Name.ToString).ToString
            resultRow.Item(Common.Schema.View.SwitchCommonSettingsDetailed.Fields.Setting_Category.ToString) = row.Item(Common.Schema.SwitchSettingDefinition.Fields.Setting_Category.ToString).ToString
            ' The setting takes its definition's GUID, which SwitchCommonSetting.DoList relies on
            ' to find existing settings.
            resultRow.Item(Common.Schema.View.SwitchCommonSettingsDetailed.Fields.SettingGUID.ToString) = New System.Guid(row.Item(Common.Schema.SwitchSettingDefinition.Fields.GUID.ToString).ToString)
            resultRow.Item(Common.Schema.View.SwitchCommonSettingsDetailed.Fields.Setting_Type.ToString) = CType(row.Item(Common.Schema.SwitchSettingDefinition.Fields.Setting_Type.ToString).ToString, Integer)
            resultRow.Item(Common.Schema.View.SwitchCommonSettingsDetailed.Fields.Description.ToString) = row.Item(Common.Schema.SwitchSettingDefinition.Fields.Description.ToString).ToString
            resultRow.Item(Common.Schema.View.SwitchCommonSettingsDetailed.Fields.Help.ToString) = row.Item(Common.Schema.SwitchSettingDefinition.Fields.Help.ToString).ToString
            resultRow.Item(Common.Schema.View.SwitchCommonSettingsDetailed.Fields.Data_Type.ToString) = row.Item(Common.Schema.SwitchSettingDefinition.Fields.Data_Type.ToString).ToString

            resultRow.Item(Common.Schema.View.SwitchCommonSettingsDetailed.Fields.Initial_Value.ToString) = GetDefaultInitialValue(row.Item(Common.Schema.SwitchSettingDefinition.Fields.Description.ToString).ToString)
            dt_CommonSettingsDetailed.Rows.Add(resultRow)
        Next

        Dim returnDS As DataSet = New DataSet
        returnDS.Tables.Add(dt_CommonSettingsDetailed)
        Return returnDS
    End Function

    ''' <summary>
    ''' Returns a new DataSet with one SwitchGlobalSettingsDetailed row for each pair of a
    ''' Setting_Type 1 definition and a switch it applies to.
    ''' </summary>
    Public Function UpdateGlobalSetting(ByVal ds_SwitchSettingDefinition As DataSet) As DataSet
        Dim dt_GlobalSetting As DataTable = ds_SwitchSettingDefinition.Tables(0)
        ' Select all GLOBAL setting from the returned definition dataset
        Dim gs_rows() As DataRow = dt_GlobalSetting.Select(Common.Schema.SwitchSettingDefinition.Fields.Setting_Type.ToString & " = 1")
        ' Create a DataTable as result for SwitchGlobalSetting
        Dim dt_GlobalSettingsDetailed As DataTable = New DataTable
        dt_GlobalSettingsDetailed = Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Common.Schema.View.SwitchGlobalSettingsDetailed, False, False)

        ' Get all SWITCH
        Dim sw As Switch = New Switch
        Dim ds_Switch As DataSet = New DataSet
        ' All switches are fetched once, before the loop, and filtered in memory for each
        ' definition.
        ds_Switch = sw.GetAllSwitches

        For Each row As DataRow In gs_rows
            Dim versionObject As Object = row.Item(Common.Schema.SwitchSettingDefinition.Fields.Switch_Type.ToString)

            Dim dr_s() As DataRow
            ' A null Switch_Type applies the definition to every switch.
            If versionObject Is DBNull.Value Then
                'Return all Switches
                dr_s = ds_Switch.Tables(0).Select()
            ElseIf Not IsNumeric(versionObject.ToString) Then
                ' A non-numeric Switch_Type ends the whole loop, so this definition and every
                ' later one get no rows, while rows already built are kept.
                Exit For
            Else
                'Get all Switch correspond with Version of Switch Setting Definition
                Dim switchVersionPriority As Integer = CType(versionObject.ToString, Integer)
                ' For example, Switch_Type 4 gives the filter "Switch_Type = 4"; a value of 0
                ' matches only switches of type 0, unlike the list filter, where 0 means any type.
                dr_s = ds_Switch.Tables(0).Select(Common.Schema.Switch.Fields.Switch_Type.ToString & " = " & switchVersionPriority)
            End If
            ' A definition that matches no switch contributes no rows.
            If dr_s.Length > 0 Then
                For Each row2 As DataRow In dr_s
                    Dim resultRow = dt_GlobalSettingsDetailed.NewRow
                    resultRow.Item(Common.Schema.View.SwitchGlobalSettingsDetailed.Fields.Setting_Name.ToString) = row.Item(Common.Schema.SwitchSettingDefinition.Fields.Setting_Name.ToString).ToString
                    resultRow.Item(Common.Schema.View.SwitchGlobalSettingsDetailed.Fields.Setting_Category.ToString) = row.Item(Common.Schema.SwitchSettingDefinition.Fields.Setting_Category.ToString).ToString
                    resultRow.Item(Common.Schema.View.SwitchGlobalSettingsDetailed.Fields.SettingGUID.ToString) = New System.Guid(row.Item(Common.Schema.SwitchSettingDefinition.Fields.GUID.ToString).ToString)
                    resultRow.Item(Common.Schema.View.SwitchGlobalSettingsDetailed.Fields.Setting_Type.ToString) = CType(row.Item(Common.Schema.SwitchSettingDefinition.Fields.Setting_Type.ToString).ToString, Integer)
                    ' The switch's GUID pairs this setting row with one switch, which is the
                    ' parent field in SwitchGlobalSetting.
                    resultRow.Item(Common.Schema.View.SwitchGlobalSettingsDetailed.Fields.SwitchGuid.ToString) = New System.Guid(row2.Item(Common.Schema.Switch.Fields.GUID.ToString).ToString)
                    resultRow.Item(Common.Schema.View.SwitchGlobalSettingsDetailed.Fields.Initial_Value.ToString) = GetDefaultInitialValue(row.Item(Common.Schema.SwitchSettingDefinition.Fields.Description.ToString).ToString)
                    resultRow.Item(Common.Schema.View.SwitchGlobalSettingsDetailed.Fields.Description.ToString) = row.Item(Common.Schema.SwitchSettingDefinition.Fields.Description.ToString).ToString
                    resultRow.Item(Common.Schema.View.SwitchGlobalSettingsDetailed.Fields.Help.ToString) = row.Item(Common.Schema.SwitchSettingDefinition.Fields.Help.ToString).ToString
                    resultRow.Item(Common.Schema.View.SwitchGlobalSettingsDetailed.Fields.Data_Type.ToString) = row.Item(Common.Schema.SwitchSettingDefinition.Fields.Data_Type.ToString).ToString
                    dt_GlobalSettingsDetailed.Rows.Add(resultRow)
                Next
            End If
        Next

        Dim returnDS As DataSet = New DataSet
        returnDS.Tables.Add(dt_GlobalSettingsDetailed)
        Return returnDS
    End Function
#End Region

End Class
