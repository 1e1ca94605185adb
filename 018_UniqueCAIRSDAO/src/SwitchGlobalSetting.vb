' Data access for per-switch global settings, listed through the SwitchGlobalSettingsDetailed view
' with SwitchGuid as the parent field and SettingGUID as the primary key. Lists leave only
' Initial_Value editable in the grid. Updates switch the source schema to the SwitchGlobalSetting
' table, set the save display key, and skip the base update when the DataSet's first table is
' empty. Unlike SwitchCommonSetting, listing adds no missing settings.
Imports Unique.Cairs.Constants
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities.Search

Public Class SwitchGlobalSetting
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
        Dim baseHelper As New DAOBase.DAOBaseHelper("SwitchGlobalSetting", DAOBase.DAOBaseHelper.Options.None)

        baseHelper.SourceSchema = New SwitchGlobalSettingsDetailed

        ' Each switch has its own rows, one per global setting, matching the per-switch rows built
        ' by UpdateGlobalSetting in SwitchSettingDefinition.
        baseHelper.ParentGuidFieldName = SwitchGlobalSettingsDetailed.Fields.SwitchGuid.ToString
        baseHelper.PrimaryKeyName = SwitchGlobalSettingsDetailed.Fields.SettingGUID.ToString
        baseHelper.Actions.SelectKey = "SwitchGlobalSetting.SELECT"
        baseHelper.Actions.InsertKey = "SwitchGlobalSetting.INSERT"
        baseHelper.Actions.DeleteKey = "SwitchGlobalSetting.DELETE"
        baseHelper.Actions.UpdateKey = "SwitchGlobalSetting.UPDATE"
        baseHelper.Actions.ListKey = "SwitchGlobalSetting.LIST"
        baseHelper.Actions.InsertBeginKey = "SwitchGlobalSetting.INSERT.BEGIN"

        baseHelper.Displays.InsertUpdate = "SwitchGlobalSetting.InsertUpdate"
        baseHelper.Displays.List = "SwitchGlobalSetting.List"
        Return baseHelper
    End Function

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState)

        'Make column readonly when bound to grid
        For Each col As DataColumn In CType(p_modelState.HashTable.Item("DataSet"), DataSet).Tables(0).Columns
            ' Only Initial_Value stays editable in the grid. All other columns become read-only.
            If col.ColumnName <> SwitchGlobalSettingsDetailed.Fields.Initial_Value.ToString Then
                col.ReadOnly = True
            End If
        Next
    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)
        ' Writes go to the table schema; the swap stays on m_settings for this instance.
        m_settings.SourceSchema = New Common.Schema.SwitchGlobalSetting
        p_modelState.HashTable.Item("LoadOnDemand_DisplayKeyForSave") = "SwitchGlobalSetting.InsertUpdate"

        ' With no rows, no update is attempted.
        If CType(p_modelState.HashTable.Item("DataSet"), DataSet).Tables(0).Rows.Count > 0 Then
            MyBase.DoUpdate_UpdateData(p_modelState, True)
        End If
    End Sub
#End Region

End Class
