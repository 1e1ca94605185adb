Imports Unique.CoreBase.Root.DAOCore

Namespace Schema
    ''' <summary>
    ''' Builds every stored procedure that the schema defines (the StoredProcedure.StoredProcedureBase
    ''' classes) in the current database: an existing procedure of the same name is dropped first,
    ''' because CREATE PROCEDURE fails when the name is taken.
    ''' </summary>
    Public Class StoredProceduresBase

        ''' <summary>
        ''' A procedure that fails does not stop the others. Each failure is returned with the
        ''' procedure's name.
        ''' </summary>
        Public Shared Function BuildStoredProcedures() As List(Of Tuple(Of String, UniqueException))
            Dim failures As New List(Of Tuple(Of String, UniqueException))
            Dim daoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)

            For Each procedure As StoredProcedure.StoredProcedureBase In New Utility.StoredProcedureManagment().GetAllStoredProcedures()
                Try
                    If ProcedureExists(daoManager, procedure.ProcedureName) Then
                        daoManager.CreateCommandBuilder.AppendRaw(procedure.GetDeleteStoredProcedureCommand).Execute()
                    End If
                    daoManager.CreateCommandBuilder.AppendRaw(procedure.GetStoredProcedureText).Execute()
                Catch ex As Exception
                    failures.Add(Tuple.Create(procedure.ProcedureName, New UniqueException("Unable to create the stored procedure " & procedure.ProcedureName & ".", ex)))
                End Try
            Next

            Return failures
        End Function

        Private Shared Function ProcedureExists(ByVal daoManager As IDAOManager, ByVal procedureName As String) As Boolean
            Dim builder As ICommandBuilder = daoManager.CreateCommandBuilder
            builder.Append("SELECT OBJECT_ID(@0, 'P')", procedureName)
            Dim objectId As Object = builder.ExecuteScalar()
            Return objectId IsNot Nothing AndAlso objectId IsNot DBNull.Value
        End Function

    End Class
End Namespace
