' Stores and loads an import project's field associations, all keyed by the project's GUID. An
' insert replaces the project's whole set: existing rows are deleted first, then the base DAOBase
' insert writes the supplied DataSet. A select returns the field association and dependency
' association tables together.
#Region " Namespaces "
Imports Unique.Utilities
#End Region

Public Class ImportFieldAssociation
  Inherits DAOBase

#Region "     Constructor "
  Public Sub New()
    MyBase.New(Settings)
  End Sub

  ''' <summary>
  ''' Gives the base class the ImportFieldAssoc schema, the project GUID as the primary sort field,
  ''' and the InsertUpdate and List display names.
  ''' </summary>
  Private Shared Function Settings() As DAOBase.DAOBaseHelper
    Dim objSettings As New DAOBase.DAOBaseHelper(New Common.Actions.ImportFieldAssociation, "ImportFieldAssociation")
    objSettings.PrimarySortField = Common.Schema.ImportFieldAssoc.Fields.ImportProjGUID.ToString
    objSettings.SourceSchema = New Common.Schema.ImportFieldAssoc
    objSettings.Displays.InsertUpdate = "ImportFieldAssociation.InsertUpdate"
    objSettings.Displays.List = "ImportFieldAssociation.List"
    Return objSettings
  End Function
#End Region

#Region "     Events      "
  ''' <summary>
  ''' Deleting before the base insert turns the save into a full replacement, so rows missing from
  ''' the submitted set are removed and resubmitted rows are not added twice.
  ''' </summary>
  Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
    'DATABASE CONNECTION: Utilize the Common Connection
    Dim objHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cn As Data.Common.DbConnection = objHelper.DB.CreateConnection()

    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(objHelper)
    Dim sch As New Common.Schema.ImportFieldAssoc
    Dim tmpGUID As Guid
    Try
      ' The project GUID comes from the first row of the ImportFieldAssoc table. A missing
      ' DataSet, table or row, or a non-Guid value, all surface as the same wrapped exception.
      tmpGUID = CType(CType(p_modelState.HashTable("DataSet"), DataSet).Tables(Common.Schema.ImportFieldAssoc.TblName).Rows(0)(Common.Schema.ImportFieldAssoc.Fields.ImportProjGUID.ToString), Guid)
    Catch ex As Exception
      Throw New Exception("Import Project GUID not found", ex)
    End Try
    sqlBuilder.AddRawSQLText("DELETE FROM ")
    sqlBuilder.AddRawSQLText(Common.Schema.ImportFieldAssoc.TblName)
    sqlBuilder.AddRawSQLText(" WHERE ")
    sqlBuilder.AddSQLExpression(sch.Fn(Common.Schema.ImportFieldAssoc.Fields.ImportProjGUID, False), "=", tmpGUID, DbType.Guid)
    objHelper.DB.ExecuteNonQuery(sqlBuilder.BuildDbCommand(True))

    MyBase.DoInsert(p_modelState)
  End Sub
  ''' <summary>
  ''' Expects the project GUID under the GUID key and returns a DataSet with that project's
  ''' ImportFieldAssoc and ImportDependencyAssoc rows, each table named after its source table.
  ''' </summary>
  Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
    'DATABASE CONNECTION: Utilize the Common Connection
    Dim objHelper As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cn As Data.Common.DbConnection = objHelper.DB.CreateConnection()

    Dim sqlBuilder As New DAOHelper.DAOCommandBuilder(objHelper)
    Dim tmpGUID As Guid
    Try
      tmpGUID = CType(p_modelState.HashTable("GUID"), Guid)
    Catch ex As Exception
      Throw New Exception("Import Project GUID not found", ex)
    End Try
    'Used to return the ImportFieldAssoc and ImportDependencyAssoc data to the cairs_web/ImportFieldAssociation edit page.
    sqlBuilder.AddRawSQLText("SELECT * FROM ")
    sqlBuilder.AddRawSQLText(Common.Schema.ImportFieldAssoc.TblName)
    sqlBuilder.AddRawSQLText(" WHERE ")
    sqlBuilder.AddSQLExpression(New Common.Schema.ImportFieldAssoc().Fn(Common.Schema.ImportFieldAssoc.Fields.ImportProjGUID, False), "=", tmpGUID, DbType.Guid)
    'EXECUTE QUERY and pull into a datatable
    Dim objDataSet As New DataSet
    objDataSet.Tables.Add(objHelper.FillDataTable(sqlBuilder.BuildDbCommand(True), Common.Schema.ImportFieldAssoc.TblName, False, False))

    ' A fresh builder is needed here because the first one still holds the previous statement.
    sqlBuilder = New DAOHelper.DAOCommandBuilder(objHelper)
    sqlBuilder.AddRawSQLText("SELECT * FROM ")
    sqlBuilder.AddRawSQLText(Common.Schema.ImportDependencyAssoc.TblName)
    sqlBuilder.AddRawSQLText(" WHERE ")
    sqlBuilder.AddSQLExpression(New Common.Schema.ImportDependencyAssoc().Fn(Common.Schema.ImportDependencyAssoc.Fields.ImportProjGUID, False), "=", tmpGUID, DbType.Guid)
    objDataSet.Tables.Add(objHelper.FillDataTable(sqlBuilder.BuildDbCommand(True), Common.Schema.ImportDependencyAssoc.TblName, False, False))

    p_modelState.HashTable("DataSet") = objDataSet
  End Sub
#End Region

End Class
