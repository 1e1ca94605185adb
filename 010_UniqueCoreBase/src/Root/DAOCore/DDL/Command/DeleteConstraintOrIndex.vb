' Removes one named constraint or index from a table, choosing the statement from a type word. The
' four constraint words produce ALTER TABLE [t] DROP CONSTRAINT name, while "Index" produces DROP
' INDEX name ON t. Server errors saying the object is not a constraint or does not exist are
' ignored, so deleting the same name twice does not fail. DeleteAllForeignKeysReferringToTable
' drives it with each foreign key it loads.
Imports System.Data.Common
Imports Unique.Utilities

Namespace Root.DAOCore.DDL.Command
Public Class DeleteConstraintOrIndex
    Inherits DAODataCommand.BaseCommandManager


    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Class constructor.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub New()
        MyBase.New()

        InitProperties()
    End Sub

    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Class constructor.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
        MyBase.New(e)

        InitProperties()
    End Sub

    ' -----------------------------------------------------------------
    '/// <summary>
    '/// Class constructor.
    '/// </summary>
    ' -----------------------------------------------------------------
    Public Sub New(ByVal cnx As IConnectionManager)
        MyBase.New(cnx)

        InitProperties()
    End Sub

    Public Sub New(ByVal manager As IDAOManager)
        MyBase.New(manager)

        InitProperties()
    End Sub

    Private Sub InitProperties()

    End Sub

    Protected Overrides Sub AfterConnectionSet()

    End Sub

    Protected Overrides Sub DoDispose()

    End Sub

    Public Sub Delete(constraintName As String, constraintTable As String, constraintType As String)
        Dim cb As ICommandBuilder

        cb = CreateBuilder()

        cb.AddRawSQLText("ALTER TABLE ")
        ' The table name is bracketed with any ] doubled, so "Order]s" becomes [Order]]s];
        ' constraintName is written unchanged.
        cb.AddRawSQLText("[" + constraintTable.Replace("]", "]]") + "]")

        ' Constraint, Foreign_Key, Primary_Key and Unique all produce the same DROP CONSTRAINT
        ' text; only Index takes a different form.
        If (constraintType = "Constraint") Then
            cb.AddRawSQLText(" DROP CONSTRAINT ")
            cb.AddRawSQLText(constraintName)
        ElseIf (constraintType = "Foreign_Key") Then
            cb.AddRawSQLText(" DROP CONSTRAINT ")
            cb.AddRawSQLText(constraintName)
        ElseIf (constraintType = "Primary_Key") Then
            cb.AddRawSQLText(" DROP CONSTRAINT ")
            cb.AddRawSQLText(constraintName)
        ElseIf (constraintType = "Unique") Then
            cb.AddRawSQLText(" DROP CONSTRAINT ")
            cb.AddRawSQLText(constraintName)
        ElseIf (constraintType = "Index") Then
            ' Reset is called so the index statement begins with DROP INDEX and does not continue
            ' the ALTER TABLE text added above; the table name here is used as given, without
            ' those brackets.
            cb.Reset()
            cb.AddRawSQLText(" DROP INDEX ")
            cb.AddRawSQLText(constraintName)
            cb.AddRawSQLText(" ON ")
            cb.AddRawSQLText(constraintTable)
        Else
            ' An unknown type word ends the call before any SQL is run.
            Throw New UniqueException("Index or constraint " + constraintName + " has an unrecognized type: " + constraintType)

        End If


        Using cmd As DbCommand = cb.BuildDbCommand(True)
            Try
                DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
            Catch ex As Exception
                ' This check covers a name that exists but is not a constraint, and the next one
                ' covers any message containing "does not exist". Both end the call quietly, so a
                ' missing object counts as already deleted.
                If (ex.Message.Contains("'" + constraintName + "' is not a constraint")) Then
                    Return
                ElseIf (ex.Message.Contains("does not exist")) Then
                    Return
                Else
                    ' Every other failure is rethrown with the constraint name and the statement
                    ' text.
                    Throw New DataException("Failed to delete index or constraint, " + constraintName + vbCrLf &
                                            "Query string: " + cmd.CommandText, ex)
                End If
            End Try
        End Using
    End Sub
End Class
End Namespace
