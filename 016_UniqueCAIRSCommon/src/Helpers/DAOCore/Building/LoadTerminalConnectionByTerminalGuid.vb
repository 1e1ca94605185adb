' Loads TerminalConnection rows whose TerminalGUID matches a given GUID by changing which column
' the inherited GUID search uses. A Friend subclass keeps that filter but selects only
' ConnectionGroupGUID, so it returns the connection group GUIDs attached to one terminal.
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.Building
Public Class LoadTerminalConnectionByTerminalGuid
    Inherits DataLoaderByGUID(Of TerminalConnection)

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub

    ''' <summary>
    ''' Replaces the default search column, so the inherited GUID lookup filters on the terminal
    ''' instead of the row's own key.
    ''' </summary>
    Protected Overrides ReadOnly Property FnSearchGuid As String
        Get
            Return Sch.Fn(TerminalConnection.Fields.TerminalGUID, False)
        End Get
    End Property
End Class

Friend Class LoadConnectionGuidForTerminalConnectionByTerminalGuid
    Inherits LoadTerminalConnectionByTerminalGuid

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
        MyBase.New(e)
    End Sub

    Protected Overrides Sub AddSelectClause(sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddRawSQLText(Sch.Fn(TerminalConnection.Fields.ConnectionGroupGUID, False))
    End Sub

    ''' <summary>
    ''' Reads column 0 of each row as a Guid. No rows gives an empty list, and the Using block
    ''' disposes the reader even if GetGuid throws.
    ''' </summary>
    Public Function LoadConnectionGuidList(terminalGuid As System.Guid) As List(Of System.Guid)
        Dim results As New List(Of System.Guid)
        Using readerData = ExecuteReader(terminalGuid)
            Do While readerData.Read
                results.Add(readerData.GetGuid(0))
            Loop
        End Using
        Return results
    End Function
End Class
End Namespace
