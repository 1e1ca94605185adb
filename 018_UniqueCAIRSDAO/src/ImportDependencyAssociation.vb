' Keeps an import project's dependency associations as a set that is replaced as a whole.
' Inserting first deletes every existing association row for the project, then lets the base
' insert add the submitted rows. Lists sort by import project GUID.
Imports Unique.CAIRS.Common
Public Class ImportDependencyAssociation
  Inherits DAOBase

  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    Dim c = New DAOBaseHelper(New Common.Actions.ImportDependencyAssociation(), "ImportDependencyAssociation")
    c.PrimarySortField = Schema.ImportDependencyAssoc.Fields.ImportProjGUID.ToString
    c.SourceSchema = New Schema.ImportDependencyAssoc()
    c.Displays.InsertUpdate = "ImportDependencyAssociation.InsertUpdate"
    c.Displays.List = "ImportDependencyAssociation.List"
    Return c
  End Function

  Protected Overrides Sub DoInsert(p_modelState As Utilities.ModelState)
    Using db As New DAOHelper(Nothing, Nothing, Nothing)
      Dim comm = db.DB.CreateConnection
      Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(db)
      Dim assocSchema As New Schema.ImportDependencyAssoc
      Dim importProjectGUID As Guid
      Try
        ' The project GUID comes from the first row of the association table in the submitted
        ' DataSet. A missing DataSet, table or row, or a value that is not a GUID, is rethrown
        ' with this message.
        importProjectGUID = CType(CType(p_modelState.HashTable("DataSet"), DataSet).Tables(Schema.ImportDependencyAssoc.TblName).Rows(0).Item(Schema.ImportDependencyAssoc.Fields.ImportProjGUID.ToString), Guid)
      Catch ex As Exception
        Throw New Exception("Import Project GUID not found", ex)
      End Try
      cmdBuilder.AddRawSQLText("DELETE FROM ")
      cmdBuilder.AddRawSQLText(Schema.ImportDependencyAssoc.TblName)

      cmdBuilder.AddRawSQLText(" WHERE ")
      ' The table name is raw text from the schema. The project GUID is supplied as a Guid-typed
      ' expression value.
      cmdBuilder.AddSQLExpression(assocSchema.Fn(Schema.ImportDependencyAssoc.Fields.ImportProjGUID, False), "=", importProjectGUID, DbType.Guid)

      ' The delete runs before MyBase.DoInsert, so submitting a project's rows replaces its
      ' earlier associations instead of adding to them.
      db.DB.ExecuteNonQuery(cmdBuilder.BuildDbCommand(True))
      MyBase.DoInsert(p_modelState)
    End Using
  End Sub
End Class
