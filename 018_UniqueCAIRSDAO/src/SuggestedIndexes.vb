' Serves rows from the LoadMissingIndexes command through DAOBase instead of a table query. The
' custom key returns the unfiltered result as a DataTable under "DataTable". DoList applies the
' search controller's text and returns a DataSet under "DataSet".
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase

Public Class SuggestedIndexes : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.SuggestedIndexes

  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Unique.CAIRS.Common.Actions.SuggestedIndexes
    Dim statics As New DAOBaseHelper(
      m_actionClass,
      "UserDescription") With {
        .SourceSchema = New Common.Schema.SQLServer.SuggestedIndexes()}
    statics.Displays.ListClass = m_actionClass.DisplayList
    Return statics
  End Function

  Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
    Select Case p_modelState.ActionKey
      Case "SuggestedIndexes.LIST.GetSuggestedIndexes" : GetList(p_modelState)
      Case Else : MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  ''' <summary>
  ''' Always loads with an empty query string, so no search text is applied. The HashTable entry is
  ''' assigned by indexer, which overwrites any earlier value.
  ''' </summary>
  Private Sub GetList(ByVal p_modelstate As Utilities.ModelState)
    Dim command As New Root.DAOCore.DDL.Command.LoadMissingIndexes()
    Dim query As String = ""
    Dim table As DataTable = command.Load(query)
    p_modelstate.HashTable("DataTable") = table
  End Sub

  ''' <summary>
  ''' Without a "SearchController_SearchText" entry the query stays empty. The loaded table is
  ''' wrapped in a new DataSet, and underscores are removed from its column names before it is
  ''' stored.
  ''' </summary>
  Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
    Dim cmd As New Root.DAOCore.DDL.Command.LoadMissingIndexes()
    Dim query As String = ""
    If p_modelState.HashTable.ContainsKey("SearchController_SearchText") Then
      query = p_modelState.HashTable("SearchController_SearchText")
    End If
    Dim dt As DataTable = cmd.Load(query)
    Dim ds As DataSet = New DataSet()
    ds.Tables.Add(dt)
    Common.Display.Utilities.RemoveUnderscoresFromColumnNames(ds)
    p_modelState.HashTable("DataSet") = ds
  End Sub
End Class
