' Provides the data-access handler for set types: Settings configures DAOBase with action keys, a
' sort field and displays, and the constructor passes that helper to the base class.
' ManageCustomActionKey adds an export action, which turns a table of set type GUIDs into an OR
' search and returns the matching rows through the export display. The Shared helpers do not need
' an instance: each creates its own DAOHelper, builds a one-column SELECT filtered by set type
' name or GUID, and casts the scalar result to a Guid or Byte. SetIsEquivalent checks whether a
' GUID appears in the first column of a table.
Option Strict On
Option Explicit On

Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports System.Linq
Imports Unique.Cairs
Imports Unique.Utilities.Converters


Public Class SetType
  Inherits DAOBase

  Sub New()
    MyBase.New(Settings)
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    Dim Helper As New DAOBaseHelper("SetType", DAOBaseHelper.Options.None)
    Dim Flds As New Schema.SetType

    ' Lists are sorted by set type name.
    Helper.PrimarySortField = Flds.Fn(Schema.SetType.Fields.Set_Type_Name).ToString
    Helper.SourceSchema = Flds

    Helper.Actions.SelectKey = "SetType.SELECT"
    Helper.Actions.InsertKey = "SetType.INSERT"
    Helper.Actions.DeleteKey = "SetType.DELETE"
    Helper.Actions.UpdateKey = "SetType.UPDATE"
    Helper.Actions.ListKey = "SetType.LIST"
    Helper.Actions.InsertBeginKey = "SetType.INSERT.BEGIN"

    Helper.UpdateActionAllowsAllChanges = True

    Helper.Displays.InsertUpdate = "SetType.InsertUpdate"
    ' The list display uses the same key as insert/update until Do_ExportData replaces it.
    Helper.Displays.List = "SetType.InsertUpdate"

    Return Helper
  End Function

  Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utilities.ModelState)
    MyBase.DoInsertBegin(p_modelState)
  End Sub

  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
    ' Only the export key is handled here; every other custom key falls through to the base
    ' implementation.
    Select Case p_modelState.ActionKey
      Case "SetType.LIST.ExportData"
        Do_ExportData(p_modelState)
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  ''' <summary>
  ''' Customized list action which will return the set types whose guids appear in the input DataTable, using the export display.
  ''' </summary>
  ''' <param name="p_modelState">Contains necessary Hashtable params; passes back necessary results to Results page.</param>
  Private Sub Do_ExportData(ByVal p_modelState As Utilities.ModelState)
    ' The input table must be stored under the "DataTable" key and hold a column whose name comes
    ' from SetTypeBySwitchType.Fields.SetTypeGUID.
    Dim dt As DataTable = CType(p_modelState.HashTable("DataTable"), DataTable)

    ' Each row adds one GUID = value item to an OR group. For example, rows holding GUIDs A and B
    ' produce GUID = A OR GUID = B, so a set type matches if it equals any listed GUID.
    Dim possibles As New Group(SearchOperator.OR)
    For Each row As DataRow In dt.Rows
      possibles.AddItemToSearch( _
        New Item(Schema.SetType.Fields.GUID.ToString, "=", row(Schema.SetTypeBySwitchType.Fields.SetTypeGUID.ToString), DbType.Guid))
    Next

    '   Retrieve the matching set types 
    m_settings.Displays.List = "SetType.Export"
    ' This runs with m_settings.Displays.List set to "SetType.Export", and the method never
    ' restores the earlier "SetType.InsertUpdate" value.
    Dim ds As DataSet = DoList_WithSearch(p_modelState, possibles)

    p_modelState.HashTable.Add("DataSet", ds)
  End Sub


  ''' <summary>
  ''' Scans rows in order and stops at the first row whose first column equals the GUID, so an empty
  ''' table yields False. The value in each scanned row's first column must be a Guid, or the cast
  ''' fails.
  ''' </summary>
  Friend Shared Function SetIsEquivalent(ByVal possibles As System.Data.DataTable, ByVal currentSetTypeGuid As System.Guid) As Boolean
    Dim isEq As Boolean = False
    For i As Integer = 0 To possibles.Rows.Count - 1
      Dim row As DataRow = possibles.Rows(i)
      Dim rowGuid As Guid = CType(row(0), Guid)  ' row(0) is the guid
      If rowGuid = currentSetTypeGuid Then
        isEq = True
        Exit For
      End If
    Next
    Return isEq
  End Function


  '   Get the guid of the set type record 
  Public Overloads Shared Function DoGetSetType(ByVal setTypeName As String) As Guid

    Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As System.Data.Common.DbCommand = GetSetTypeCommand(dao, setTypeName)

    ' The scalar result is cast straight to Guid, so the query's single column must hold a Guid.
    Return CType(dao.DB.ExecuteScalar(cmd), Guid)

  End Function

  ' Get the set category of the set type record
  Public Overloads Shared Function DoGetSetCategoryUsingSetTypeGUID(ByVal setTypeGuid As Guid) As Byte

    Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As System.Data.Common.DbCommand = GetSetCategoryCommandByGUID(dao, setTypeGuid)

    ' Set_Category is returned as a Byte, so the stored value has to convert to that type.
    Return CType(dao.DB.ExecuteScalar(cmd), Byte)

  End Function

  Public Overloads Shared Function DoGetSetCategoryUsingSetTypeName(ByVal setTypeName As String) As Byte

    Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cmd As System.Data.Common.DbCommand = GetSetCategoryCommand(dao, setTypeName)

    Return CType(dao.DB.ExecuteScalar(cmd), Byte)

  End Function

  Private Shared Overloads Function GetSetTypeCommand(ByVal dao As DAOHelper, ByVal setTypeName As String) As System.Data.Common.DbCommand

    ' Get the guid of the SetType 
    Dim sf As New Schema.SetType
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(dao)
    ' The name is passed to AddSQLParameter as a DbType.String value and is not appended to the
    ' SQL text, which ends in " = " before that value.
    cmdBuilder.AddRawSQLText("SELECT " & sf.Fn(Schema.SetType.Fields.GUID) & " FROM " & sf.TableName)
    cmdBuilder.AddRawSQLText(" WHERE " & sf.Fn(Schema.SetType.Fields.Set_Type_Name) & " = ")
    cmdBuilder.AddSQLParameter(sf.Fn(Schema.SetType.Fields.Set_Type_Name), setTypeName, DbType.String)

    Return cmdBuilder.BuildDbCommand(True)
  End Function

  Private Shared Overloads Function GetSetCategoryCommand(ByVal dao As DAOHelper, ByVal setTypeName As String) As System.Data.Common.DbCommand

    ' Get the category of the SetType 
    Dim sf As New Schema.SetType
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(dao)
    cmdBuilder.AddRawSQLText("SELECT " & sf.Fn(Schema.SetType.Fields.Set_Category) & " FROM " & sf.TableName)
    cmdBuilder.AddRawSQLText(" WHERE " & sf.Fn(Schema.SetType.Fields.Set_Type_Name) & " = ")
    cmdBuilder.AddSQLParameter(sf.Fn(Schema.SetType.Fields.Set_Type_Name), setTypeName, DbType.String)

    Return cmdBuilder.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' This is the same query as GetSetCategoryCommand, but it filters on the GUID column and passes
  ''' the value as DbType.Guid.
  ''' </summary>
  Private Shared Overloads Function GetSetCategoryCommandByGUID(ByVal dao As DAOHelper, ByVal setTypeGUID As Guid) As System.Data.Common.DbCommand

    ' Get the category of the SetType 
    Dim sf As New Schema.SetType
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(dao)
    cmdBuilder.AddRawSQLText("SELECT " & sf.Fn(Schema.SetType.Fields.Set_Category) & " FROM " & sf.TableName)
    cmdBuilder.AddRawSQLText(" WHERE " & sf.Fn(Schema.SetType.Fields.GUID) & " = ")
    cmdBuilder.AddSQLParameter(sf.Fn(Schema.SetType.Fields.GUID), setTypeGUID, DbType.Guid)

    Return cmdBuilder.BuildDbCommand(True)
  End Function
End Class
