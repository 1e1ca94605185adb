' Data access for switch script parameters, configured as children of a script through ScriptGUID
' and sorted by Parameter_Display_Name. One extra action, ListForExport, receives a
' SwitchScriptMain DataTable in the ModelState HashTable. It lists the parameters of every script
' in that table through the base search list and returns the result under the "DataSet" key.
Imports Unique.CAIRS.Common.Schema
Public Class SwitchScriptParameter
    Inherits DAOBase


    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim _settings As New DAOBaseHelper(GetType(Common.Schema.SwitchScriptParameter).Name, DAOBaseHelper.Options.None)
        Dim schema As New Common.Schema.SwitchScriptParameter
        With _settings
            .SourceSchema = schema
            .Actions.ListKey = "SwitchScriptParameter.LIST"
            .Actions.InsertBeginKey = "SwitchScriptParameter.INSERT.BEGIN"
            .Displays.InsertUpdate = "SwitchScriptParameter.InsertUpdate"
            .Displays.List = "SwitchScriptParameter.List"
            ' List results are tied to their parent script through ScriptGUID and
            ' sorted by Parameter_Display_Name.
            .ParentGuidFieldName = schema.Fn(Common.Schema.SwitchScriptParameter.Fields.ScriptGUID, False)
            .PrimarySortField = schema.Fn(Common.Schema.SwitchScriptParameter.Fields.Parameter_Display_Name, False)

        End With
        Return _settings
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "SwitchScriptParameter.LIST.ListForExport"
                Do_ListForExport(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub
    ''' <summary>
    ''' Rejects any table not named SwitchScriptMain before reading its GUID column. The OR group
    ''' holds one ScriptGUID match per script row, so a parameter matches if it belongs to any
    ''' listed script. Adding "DataSet" throws if the HashTable already holds that key.
    ''' </summary>
    Private Sub Do_ListForExport(ByVal modState As Utilities.ModelState)
        Dim dtSwitchScriptMain As DataTable = CType(modState.HashTable("DataTable"), DataTable)
        If dtSwitchScriptMain.TableName <> "SwitchScriptMain" Then
            Throw New ArgumentException("Table passed in must be SwitchScriptMain")
        End If
        Dim grpSrch As New Utilities.Search.Group(Utilities.Search.SearchOperator.[OR])
        For Each row As DataRow In dtSwitchScriptMain.Rows
            grpSrch.AddItemToSearch(New Utilities.Search.Item(Common.Schema.SwitchScriptParameter.Fields.ScriptGUID.ToString, "=", row(Common.Schema.SwitchScriptMain.Fields.GUID.ToString), DbType.Guid))
        Next
        Dim dsList As DataSet = DoList_WithSearch(modState, grpSrch)
        modState.HashTable.Add("DataSet", dsList)
    End Sub
End Class
