' Collects fields for an insert into TableName; each AddField overload returns an Integer.
' BuildInsertSQL and BuildDbCommand then follow, and resetAfterBuild defaults to True as in
' ICommandBuilder. SQLBuilder exposes the ICommandBuilder underneath.
Imports System.Data.Common

Namespace Root.DAOCore
Public Interface IInsertCommandBuilder

    Function AddField(ByVal fieldName As String, ByVal value As Object, ByVal dataType As DbType) As Integer
    Function AddField(ByVal fieldName As String, ByVal parameterName As String, ByVal value As Object, ByVal dataType As DbType) As Integer
    Function AddField(ByVal item As Utilities.Search.Item) As Integer
    Sub BuildInsertSQL()

    Function BuildDbCommand(Optional resetAfterBuild As Boolean = True) As System.Data.Common.DbCommand

    Sub Reset()
    ReadOnly Property SQLBuilder As ICommandBuilder
    Property TableName As String

End Interface
End Namespace
