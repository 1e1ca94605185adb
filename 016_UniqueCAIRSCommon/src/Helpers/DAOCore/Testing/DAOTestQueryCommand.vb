' Runs a caller-supplied SQL string as a raw command and returns the column names of its result.
' The constructor stores the text and then calls InitCommand; ConfigureBuilder passes it to the
' builder unchanged; GetColumnNames executes it through the DAO manager.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore
Namespace Helpers.DAOCore.Testing
	''' <summary>
	''' cls - Dynamic SELECT command for retrieving the column names of a query
	''' </summary>
	Public Class DAOTestQueryCommand
		Inherits DAODataCommand.BaseCommand

#Region " Declarations "
#Region " Variables "
		Private m_sql As String
#End Region 'Variables
#End Region 'Declarations


#Region " Constructors "
		Public Sub New(ByVal p_sql As String)
			MyBase.New()
			m_sql = p_sql
			' m_sql is assigned before this call, so it is already set if command setup reaches
			' ConfigureBuilder.
			Me.InitCommand()
		End Sub
#End Region 'Constructors

#Region " Control Implementation "
		Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
			sqlBuilder.AddRawSQLText(m_sql)
		End Sub
#End Region 'Control Implementation

		Public Function GetColumnNames() As IEnumerable(Of String)
			Dim names As New List(Of String)
			Using row1 As DbDataReader = Me.ExecuteReader()
				' Names come from the reader's schema without calling Read, so a query returning
				' no rows still yields its columns.
				For i As Integer = 0 To row1.FieldCount - 1
					names.Add(row1.GetName(i))
				Next
			End Using
			Return names
		End Function

		Protected Function ExecuteReader() As DbDataReader
			' DirectCast throws InvalidCastException if the DAO manager does not implement
			' IExecutionProvider.
			Return DirectCast(Me.DAOManager, IExecutionProvider).ExecutionManager.ExecuteReader(Me.m_dbCommand)
		End Function

	End Class

End Namespace
