' Adds a SQL Server DEFAULT constraint to an existing column when the column's DataColumn
' definition calls for a default value. Add asks SQLFldDefinition for the default kind and names
' the constraint from the table and column. It then assembles an ALTER TABLE ... ADD CONSTRAINT
' ... DEFAULT ... FOR statement as raw text and runs it through the shared execution manager. The
' class holds no state of its own, so its lifecycle overrides are empty.
Imports System
Imports System.Data
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore.DDL.Component

Namespace Root.DAOCore.DDL.Command

  Public Class AddDefaultValueConstraint

    Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommandManager

    Public Sub New()
      MyBase.New()
      InitProperties()
    End Sub
    Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
      MyBase.New(e)
      InitProperties()
    End Sub
    Public Sub New(ByVal cnx As Database.IConnectionManager)
      MyBase.New(cnx)
      InitProperties()
    End Sub
    Public Sub New(ByVal manager As Database.IDAOManager)
      MyBase.New(manager)
      InitProperties()
    End Sub

    Private Sub InitProperties()
    End Sub
    Protected Overrides Sub AfterConnectionSet()
    End Sub
    Protected Overrides Sub DoDispose()
    End Sub

    Public Sub Add(ByVal tableName As String,
                   ByVal dcNew As DataColumn)

      Dim defInfo As SQLFldDefinition
      Dim eDefault As Unique.Utilities.DbFieldDefault
      Dim sbCommand As ICommandBuilder
      Dim columnName As String
      Dim constraintName As String

      defInfo = New SQLFldDefinition
      ' The default kind is derived from the DataColumn; DbFieldDefault.None means the column
      ' needs no constraint, and then no SQL is issued at all.
      eDefault = defInfo.GetDefaultValueDefinition(dcNew)

      If (eDefault <> Unique.Utilities.DbFieldDefault.None) Then
        sbCommand = CreateBuilder()
        columnName = dcNew.ColumnName

        constraintName = GetDefaultValueConstraintName(tableName, columnName)

        sbCommand.AddRawSQLText("ALTER TABLE ")
        sbCommand.AddRawSQLText(tableName)
        sbCommand.AddRawSQLText(" ADD CONSTRAINT ")
        sbCommand.AddRawSQLText(constraintName)
        sbCommand.AddRawSQLText(" DEFAULT ")
        ' The default expression text is rendered for SQL Server from the enum value alone, not
        ' taken from the column's DefaultValue.
        sbCommand.AddRawSQLText(Unique.Utilities.DBField.DbDefaultText(Unique.Utilities.DBField.EnumDBType.SQLServer, eDefault))
        sbCommand.AddRawSQLText(" FOR ")
        sbCommand.AddRawSQLText(columnName)

        Using cmdAddNotNullConstraint As DbCommand = sbCommand.BuildDbCommand(True)
          Try
            DAOManager.ExecutionManager.ExecuteNonQuery(cmdAddNotNullConstraint)
          Catch ex As System.Exception
            ' Any execution failure is rethrown as a DataException carrying the column, the table
            ' and the full SQL text, with the original as inner exception.
            Throw New System.Data.DataException("Failed to add the default value constraint to the " & _
                                       columnName & " column of the " & tableName & " table." & _
                                       vbNewLine & "Query String: " & cmdAddNotNullConstraint.CommandText, ex)
          End Try
        End Using
      End If

    End Sub

    ''' <summary>
    ''' The parts are concatenated without brackets or escaping, so table Orders and column Status
    ''' give DF_Orders_Status.
    ''' </summary>
    Private Function GetDefaultValueConstraintName(ByVal tableName As String,
                                                   ByVal columnName As String) As String

      Dim constraintName As System.Text.StringBuilder
      constraintName = New System.Text.StringBuilder

      constraintName.Append("DF_")
      constraintName.Append(tableName)
      constraintName.Append("_")
      constraintName.Append(columnName)

      Return constraintName.ToString

    End Function

  End Class
End Namespace
