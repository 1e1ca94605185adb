' Handles switch script code records. It is configured by name with Options.None, explicit list
' and insert-begin action keys and display names, instead of an action class. Its export key lists
' every code row that belongs to a given set of script rows.
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema


Public Class SwitchScriptCode : Inherits DAOBase
  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    Dim statics As New DAOBaseHelper("SwitchScriptCode", DAOBaseHelper.Options.None)
    statics.SourceSchema = New Common.Schema.SwitchScriptCode()
    statics.Actions.ListKey = "SwitchScriptCode.LIST"
    statics.Actions.InsertBeginKey = "SwitchScriptCode.INSERT.BEGIN"
    statics.Displays.InsertUpdate = "SwitchScriptCode.InsertUpdate"
    statics.Displays.List = "SwitchScriptCode.List"
    Return statics
  End Function

  Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
    Select Case p_modelState.ActionKey
      Case "SwitchScriptCode.LIST.ListForExport" : Do_ListForExport(p_modelState)
      Case Else : MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  ''' <summary>
  ''' Expects a SwitchScriptMain DataTable under "DataTable" and ORs one ScriptGUID equality for
  ''' each row. For example, rows with GUIDs A and B give ScriptGUID = A OR ScriptGUID = B. The
  ''' result is added to the HashTable as "DataSet".
  ''' </summary>
  Private Sub Do_ListForExport(modState As ModelState)
    Dim scriptDT As DataTable = CType(modState.HashTable("DataTable"), DataTable)
    If scriptDT.TableName <> "SwitchScriptMain" Then
      Throw New ArgumentException("Table passed in must be SwitchScriptMain")
    End If
    Dim sGroup As New Group(Search.SearchOperator.Or)
    For Each row As DataRow In scriptDT.Rows
      sGroup.AddItemToSearch(New Item(CType(Common.Schema.SwitchScriptCode.Fields.ScriptGUID, Common.Schema.SwitchScriptCode.Fields).ToString, "=",
                               row.Item(CType(Common.Schema.SwitchScriptMain.Fields.GUID, Common.Schema.SwitchScriptMain.Fields).ToString), DbType.Guid))
    Next

    Dim ds As DataSet = MyBase.DoList_WithSearch(modState, sGroup)
    modState.HashTable.Add("DataSet", ds)

  End Sub
End Class
