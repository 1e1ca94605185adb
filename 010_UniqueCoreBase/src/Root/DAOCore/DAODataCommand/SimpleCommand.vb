' Runs a raw SQL string as given, building the command once in the constructor against the default
' manager.
Imports System.Data.Common
Imports Unique.CoreBase.DAO

Namespace Root.DAOCore.DAODataCommand
    Public Class SimpleCommand
        Inherits BaseCommand

        Private m_sql As String

        Public Sub New(p_sql As String)
            ' Stored before InitCommand because ConfigureBuilder reads it.
            m_sql = p_sql
            Me.InitCommand()
        End Sub


        Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddRawSQLText(m_sql)
        End Sub

        Public Function ExecuteReader() As DbDataReader
            Return Me.DAOManager.ExecutionManager.ExecuteReader(Me.m_dbCommand)
        End Function


    End Class
End Namespace
