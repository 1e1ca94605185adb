' Data access for per-user settings, built on DAOBase. Custom action keys route to reading or
' writing twelve notification preferences in the "Email Setting" category, to loading all of the
' current user's settings, or to saving a single settings object. Each of these paths uses the
' current user's GUID from m_UserPrivs with the Framework.User loader or update manager. A plain
' select instead looks up a setting by value and user GUID through the insert/update display. Any
' database error during a delete is replaced by a fixed message.
Imports Microsoft.VisualBasic
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.DAO.DAOBase

Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root
Imports Unique.Framework

Public Class UserSettings
    Inherits DAOBase
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        Dim settingsTmp As New DAOBaseHelper(New Common.Actions.UserSettings, "User Settings")
        settingsTmp.PrimarySortField = Common.Schema.UserSettings.Fields.Setting_Value.ToString
        settingsTmp.SourceSchema = New Common.Schema.UserSettings
        settingsTmp.Displays.InsertUpdate = "UserSettings.InsertUpdate"
        settingsTmp.Displays.List = "UserSettings.List"
        Return settingsTmp
    End Function

    ''' <summary>
    ''' Keys are matched as exact strings. Any key not listed here falls through to the base
    ''' handler.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim theActionKey As String = p_modelState.ActionKey
        If theActionKey = "UserSettings.SELECT.UserEmailSettingsRead" Then
            Do_ReadSettings(p_modelState)
        ElseIf theActionKey = "UserSettings.INSERT.UserEmailSettingsWrite" Then
            Do_UpdateSettings(p_modelState)
        ElseIf theActionKey = "UserSettings.LIST.AllModel" Then
            ListAllModel(p_modelState)
        ElseIf theActionKey = "UserSettings.UPDATE.SingleDTO" Then
            UpdateSingleDTO(p_modelState)
        Else
            MyBase.ManageCustomActionKey(p_modelState)
        End If
    End Sub
    ''' <summary>
    ''' Passes the whole model state together with the current user's GUID, leaving the update
    ''' manager to work out what to save.
    ''' </summary>
    Private Sub UpdateSingleDTO(ByVal p_modelState As Unique.Utilities.ModelState)
        Framework.User.UserSettingsUpdateManager.UpdateFromModel(p_modelState, m_UserPrivs.UserGUID)
    End Sub
    ''' <summary>
    ''' The loaded model goes back to the caller under the "ReturnValue" entry rather than as a
    ''' DataSet.
    ''' </summary>
    Private Sub ListAllModel(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim userGuid As Guid = m_UserPrivs.UserGUID
        Dim allSettings As Framework.User.UserSettingsModel = Framework.User.UserSettingsLoader.LoadAll(userGuid)
        p_modelState.HashTable("ReturnValue") = allSettings
    End Sub
    ''' <summary>
    ''' Loads only the "Email Setting" category and copies out twelve named values. This list must
    ''' stay in step with Do_UpdateSettings so that a read followed by a write covers the same keys.
    ''' </summary>
    Private Sub Do_ReadSettings(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim userGuid As Guid = m_UserPrivs.UserGUID
        Dim emailSettings As Framework.User.UserSettingsModel = Framework.User.UserSettingsLoader.LoadCategory(userGuid, "Email Setting")
        emailSettings.CopyToModelState(p_modelState, "EmailOrderMe")
        emailSettings.CopyToModelState(p_modelState, "EmailOrderWC")
        emailSettings.CopyToModelState(p_modelState, "EmailTroubleMe")
        emailSettings.CopyToModelState(p_modelState, "EmailTroubleWC")
        emailSettings.CopyToModelState(p_modelState, "NotifyOrderMe")
        emailSettings.CopyToModelState(p_modelState, "NotifyOrderWC")
        emailSettings.CopyToModelState(p_modelState, "NotifyTroubleMe")
        emailSettings.CopyToModelState(p_modelState, "NotifyTroubleWC")
        emailSettings.CopyToModelState(p_modelState, "SoundOrderMe")
        emailSettings.CopyToModelState(p_modelState, "SoundOrderWC")
        emailSettings.CopyToModelState(p_modelState, "SoundTroubleMe")
        emailSettings.CopyToModelState(p_modelState, "SoundTroubleWC")
    End Sub
    ''' <summary>
    ''' All twelve Email, Notify and Sound values are saved by this action.
    ''' </summary>
    Private Sub Do_UpdateSettings(ByVal p_modelState As Unique.Utilities.ModelState)
        ' One update manager, bound to the current user, is shared by all twelve calls. Each call
        ' stores its setting with the same category and description.
        Dim userGuid As Guid = m_UserPrivs.UserGUID
        Dim updateManager As New Framework.User.UserSettingsUpdateManager(userGuid)
        DoInsertOrUpdateEmailSetting(updateManager, p_modelState, "EmailOrderMe")
        DoInsertOrUpdateEmailSetting(updateManager, p_modelState, "EmailOrderWC")
        DoInsertOrUpdateEmailSetting(updateManager, p_modelState, "EmailTroubleMe")
        DoInsertOrUpdateEmailSetting(updateManager, p_modelState, "EmailTroubleWC")
        DoInsertOrUpdateEmailSetting(updateManager, p_modelState, "NotifyOrderMe")
        DoInsertOrUpdateEmailSetting(updateManager, p_modelState, "NotifyOrderWC")
        DoInsertOrUpdateEmailSetting(updateManager, p_modelState, "NotifyTroubleMe")
        DoInsertOrUpdateEmailSetting(updateManager, p_modelState, "NotifyTroubleWC")
        DoInsertOrUpdateEmailSetting(updateManager, p_modelState, "SoundOrderMe")
        DoInsertOrUpdateEmailSetting(updateManager, p_modelState, "SoundOrderWC")
        DoInsertOrUpdateEmailSetting(updateManager, p_modelState, "SoundTroubleMe")
        DoInsertOrUpdateEmailSetting(updateManager, p_modelState, "SoundTroubleWC")
    End Sub
    ''' <summary>
    ''' Fixes the category and description so every email, notify and sound setting is saved with
    ''' identical metadata.
    ''' </summary>
    Private Sub DoInsertOrUpdateEmailSetting(ByVal updateManager As Framework.User.UserSettingsUpdateManager, ByVal p_modelState As Unique.Utilities.ModelState, ByVal p_settingName As String)
        DoInsertOrUpdate(updateManager, p_modelState, p_settingName, "Email Setting", "Settings of Emailing, Notification and Sound")
    End Sub
    Private Sub DoInsertOrUpdate(ByVal updateManager As Framework.User.UserSettingsUpdateManager, ByVal p_modelState As Unique.Utilities.ModelState, ByVal p_settingName As String, ByVal p_category As String, ByVal p_description As String)
        updateManager.Update(p_modelState, p_settingName, p_category, p_description)
    End Sub
    ''' <summary>
    ''' Replaces the base select. Unlike the action-key paths, the user GUID here is read from the
    ''' model state's "UserGUID" entry rather than from m_UserPrivs.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim p_UserSettingName As String = p_modelState.HashTable("UserSettingName")
        Dim p_UserGUID As Guid = p_modelState.HashTable("UserGUID")
        p_modelState.HashTable("DataSet") = SelectByNameNGuid(p_UserGUID, p_UserSettingName)
    End Sub
    ''' <summary>
    ''' The name argument is compared with the Setting_Value column, and the user GUID with the
    ''' UserGUID column. Both conditions go into one search group, which the builder runs through
    ''' the insert/update display with the current privileges and the list ordering.
    ''' </summary>
    Private Function SelectByNameNGuid(ByVal p_UserGuid As Guid, ByVal p_UserName As String) As DataSet
        Dim builder As New DisplayBuilderHelper
        Dim schema As New Common.Schema.UserSettings
        Dim fnValue As String = schema.Fn(Common.Schema.UserSettings.Fields.Setting_Value)
        Dim fnUserGuid As String = schema.Fn(Common.Schema.UserSettings.Fields.UserGUID)
        Dim groupBy As New Search.Group
        groupBy.AddItemToSearch(New Search.Item(fnValue, "=", p_UserName, DbType.String))
        groupBy.AddItemToSearch(New Search.Item(fnUserGuid, "=", p_UserGuid, DbType.Guid))
        Dim ds As DataSet = builder.BuildDisplayDataByUserPrivileges(m_settings.Displays.InsertUpdate, m_UserPrivs, groupBy, DoList_OrderByClause)
        Return ds
    End Function
    ''' <summary>
    ''' Any database exception raised during a delete is replaced by a UniqueException with a fixed
    ''' message, so the original error details are not passed on.
    ''' </summary>
    Protected Overrides Sub DoDelete_ManageDbException(ByVal ex As System.Data.Common.DbException, ByVal daoHelper As DAOHelper, ByVal deleteRecordGuid As Guid)
        Throw New Unique.Utilities.UniqueException("User Settings cannot be deleted.")
    End Sub
End Class
