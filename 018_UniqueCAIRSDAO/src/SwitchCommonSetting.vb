' Data access for common switch settings, read through the SwitchCommonSettingsDetailed view and
' written through the SwitchCommonSetting table schema. A list without search text is back-filled:
' each COMMON definition fetched through SwitchSettingDefinition that has no setting row gets a
' new row whose initial value is parsed from the definition's description. Those new rows are
' saved through DoUpdate before the list is returned. Every list leaves only Initial_Value
' editable. DoUpdate and the export action change m_settings, and those changes stay on the
' instance for later calls.
Imports Unique.Cairs.Constants
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities.Search

Public Class SwitchCommonSetting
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
        ' Options.None with every action key set explicitly; rows are keyed by SettingGUID.
        Dim baseHelper As New DAOBase.DAOBaseHelper("SwitchCommonSetting", DAOBase.DAOBaseHelper.Options.None)
        baseHelper.SourceSchema = New SwitchCommonSettingsDetailed

        baseHelper.PrimaryKeyName = SwitchCommonSettingsDetailed.Fields.SettingGUID.ToString
        baseHelper.Actions.SelectKey = "SwitchCommonSetting.SELECT"
        baseHelper.Actions.InsertKey = "SwitchCommonSetting.INSERT"
        baseHelper.Actions.DeleteKey = "SwitchCommonSetting.DELETE"
        baseHelper.Actions.UpdateKey = "SwitchCommonSetting.UPDATE"
        baseHelper.Actions.ListKey = "SwitchCommonSetting.LIST"
        baseHelper.Actions.InsertBeginKey = "SwitchCommonSetting.INSERT.BEGIN"

        baseHelper.Displays.InsertUpdate = "SwitchCommonSetting.InsertUpdate"
        baseHelper.Displays.List = "SwitchCommonSetting.List"
        Return baseHelper
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "SwitchCommonSetting.LIST.ListForExport"
                Do_ListForExport(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState)

        ' Back-filling runs only when there is no search text, so a filtered list is not padded
        ' with definitions the search excluded.
        If p_modelState.HashTable.Item("SearchController_SearchText") Is Nothing Then

            Dim ds As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
            ' The primary key lets Rows.Find look up each definition by GUID; SettingGUID values
            ' in the list must therefore be unique and non-null.
            ds.Tables(0).PrimaryKey = New DataColumn() {ds.Tables(0).Columns.Item(Common.Schema.SwitchCommonSetting.Fields.SettingGUID.ToString)}

            Dim definitionsDS As DataSet = ListDefinitionsByType(DTO.Table.SwitchSettingDefinition.SettingType.COMMON)

            For Each definitionRow As DataRow In definitionsDS.Tables(0).Rows
                ' A common setting row shares its definition's GUID as SettingGUID, which
                ' UpdateCommonSetting in SwitchSettingDefinition also relies on.
                Dim foundRow As DataRow = ds.Tables(0).Rows.Find(CType(definitionRow.Item(Common.Schema.SwitchSettingDefinition.Fields.GUID.ToString), Guid))
                If foundRow Is Nothing Then
                    Dim newRow = ds.Tables(0).NewRow
                    newRow.Item(Common.Schema.SwitchCommonSetting.Fields.SettingGUID.ToString) = definitionRow.Item(Common.Schema.SwitchSettingDefinition.Fields.GUID.ToString)
                    newRow.Item(Common.Schema.SwitchCommonSetting.Fields.Setting_Type.ToString) = DTO.Table.SwitchSettingDefinition.SettingType.COMMON
                    newRow.Item(SwitchCommonSettingsDetailed.Fields.Setting_Name.ToString) = definitionRow.Item(Common.Schema.SwitchSettingDefinition.Fields.Setting_Name.ToString)
                    newRow.Item(SwitchCommonSettingsDetailed.Fields.Setting_Category.ToString) = definitionRow.Item(Common.Schema.SwitchSettingDefinition.Fields.Setting_Category.ToString)
                    newRow.Item(SwitchCommonSettingsDetailed.Fields.Setting_Type.ToString) = definitionRow.Item(Common.Schema.SwitchSettingDefinition.Fields.Setting_Type.ToString)
                    ' For example, a description of "Timeout:30!" gives an initial value of "30".
                    newRow.Item(Common.Schema.SwitchCommonSetting.Fields.Initial_Value.ToString) = GetDefaultInitialValue(definitionRow.Item(Common.Schema.SwitchSettingDefinition.Fields.Description.ToString).ToString)
                    ds.Tables(0).Rows.Add(newRow)
                End If
            Next

            ' GetChanges is Nothing when no row was added, so the save is skipped when every
            ' definition already has a setting.
            If ds.GetChanges IsNot Nothing Then
                Dim saveModState As New Utilities.ModelState("SwitchCommonSetting.UPDATE")
                saveModState.HashTable.Item("DataSet") = ds.GetChanges
                DoUpdate(saveModState)
                ' Marks the added rows unchanged after the save, so the returned list carries no
                ' pending changes.
                ds.AcceptChanges()
            End If
        End If

        'Make column readonly when bound to grid
        For Each col As DataColumn In CType(p_modelState.HashTable.Item("DataSet"), DataSet).Tables(0).Columns
            ' Only Initial_Value stays editable in the grid.
            If col.ColumnName <> SwitchCommonSettingsDetailed.Fields.Initial_Value.ToString Then
                col.ReadOnly = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' No "SwitchType" entry is set, so the definition filter sees 0 and keeps only definitions
    ''' whose Switch_Type is null or zero.
    ''' </summary>
    Private Function ListDefinitionsByType(ByVal settingType As DTO.Table.SwitchSettingDefinition.SettingType) As DataSet

        Dim modstate As New Utilities.ModelState("SwitchSettingDefinition.LIST.LISTDEFINITIONSBYTYPE")
        modstate.HashTable.Add("SwitchSettingType", settingType)

        Dim factory As New SwitchSettingDefinition
        factory.ProcessRequest(modstate, m_UserPrivs)

        Return CType(modstate.HashTable.Item("DataSet"), DataSet)
    End Function

    ''' <summary>
    ''' Returns the text between the first ':' and the first '!'. "Mode:Auto!" gives "Auto" (start
    ''' 5, end 8, length 4); ":!" gives an empty string; a missing marker, or '!' before ':', also
    ''' gives an empty string.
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

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        ' Writes go to the SwitchCommonSetting table rather than the detailed view; the swap stays
        ' on m_settings for this instance.
        m_settings.SourceSchema = New Common.Schema.SwitchCommonSetting
        p_modelState.HashTable.Item("LoadOnDemand_DisplayKeyForSave") = "SwitchCommonSetting.InsertUpdate"

        ' An empty first table skips the base update entirely.
        If CType(p_modelState.HashTable.Item("DataSet"), DataSet).Tables(0).Rows.Count > 0 Then
            MyBase.DoUpdate_UpdateData(p_modelState, True)
        End If
    End Sub

#End Region

#Region " Custom Actions "

    ''' <summary>
    ''' Replaces the list display with the InsertUpdate display before the base list; the change
    ''' persists on this instance.
    ''' </summary>
    Private Sub Do_ListForExport(ByVal modState As Utilities.ModelState)
        'dont forget add display at top or select right one that works as .net compatible
        m_settings.Displays.List = "SwitchCommonSetting.InsertUpdate"

        MyBase.DoList(modState)
    End Sub

#End Region

End Class
