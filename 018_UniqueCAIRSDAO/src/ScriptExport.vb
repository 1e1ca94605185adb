' Loads everything needed to export one switch script. The constructor builds its base
' configuration from a shared helper, and both custom list actions go to one method. That method
' puts a new DataSet in the model state's HashTable under "DataSet", then selects the script's
' main row and its code and parameter rows, matched on the "GUID" entry, plus every setting
' definition. Callers must put the script GUID in the HashTable before either action runs.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CUtil
Imports System.Data
Public Class ScriptExport
    Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.ScriptExport
    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Shared so it can be called inside the MyBase.New argument; each construction replaces the
    ''' shared action class, and that class's DisplayList becomes the list display.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.ScriptExport()
        Settings = New DAOBaseHelper(m_actionClass, "Script Export")
        Settings.SourceSchema = New Common.Schema.SwitchScriptMain()
        Settings.Displays.InsertUpdate = "ScriptExport.InsertUpdate"
        Settings.Displays.ListClass = m_actionClass.DisplayList
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        ' Both export keys take the same path, so the all-in-one variant loads exactly the same
        ' data; any other key falls through to the base handling.
        Select Case p_modelState.ActionKey
            Case "ScriptExport.LIST.DoScriptExport"
                GetAllScriptDataAndExport(p_modelState)
            Case "ScriptExport.LIST.DoScriptExportAllInOne"
                GetAllScriptDataAndExport(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub GetAllScriptDataAndExport(ByVal p_modelState As ModelState)
        Dim dsTmp As New DataSet
        Dim tmpSchema As Common.Schema.SwitchScriptMain = Nothing
        Dim tmpSchemaScriptCode As Common.Schema.SwitchScriptCode = Nothing
        Dim tmpSchemaScriptParameter As Common.Schema.SwitchScriptParameter = Nothing
        Dim tmpSchemaScriptSettingDef As Common.Schema.SwitchSettingDefinition = Nothing

        ' Stored before any select so that all four selects below work through the model state
        ' that holds this one DataSet.
        p_modelState.HashTable("DataSet") = dsTmp

        'get the SwitchScriptMain record (Schema) that we want.
        tmpSchema = New Common.Schema.SwitchScriptMain()

        'get the search item to be used.
        Dim tmpSearchItem As Search.Item = New Search.Item(tmpSchema.Fn(Common.Schema.SwitchScriptMain.Fields.GUID), "=", p_modelState.HashTable("GUID"), DbType.Guid)
        'get the record back.
        DoSelectWithoutDisplay(p_modelState, tmpSchema.TableName, tmpSearchItem, True, Nothing, 0, "*")

        tmpSchemaScriptCode = New Common.Schema.SwitchScriptCode()
        DoSelectWithoutDisplay(p_modelState, tmpSchemaScriptCode.TableName, New Search.Item(tmpSchemaScriptCode.Fn(Common.Schema.SwitchScriptCode.Fields.ScriptGUID), "=", p_modelState.HashTable("GUID"), DbType.Guid), True, Nothing, 0, "*")


        tmpSchemaScriptParameter = New Common.Schema.SwitchScriptParameter()
        DoSelectWithoutDisplay(p_modelState, tmpSchemaScriptParameter.TableName, New Search.Item(tmpSchemaScriptParameter.Fn(Common.Schema.SwitchScriptParameter.Fields.ScriptGUID), "=", p_modelState.HashTable("GUID"), DbType.Guid), True, Nothing, 0, "*")

        'get ALL switch setting definitions.
        tmpSchemaScriptSettingDef = New Common.Schema.SwitchSettingDefinition()
        ' No search item is passed, so setting definitions are selected regardless of which script
        ' is exported.
        DoSelectWithoutDisplay(p_modelState, tmpSchemaScriptSettingDef.TableName, True, Nothing, 0, "*")

    End Sub

End Class
