Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

''' <summary>
''' The connection dropdown of a terminal's connection list: the site's connections, then one
''' "mislinked" row for each connection of the list that the site lacks.
''' </summary>
Public Class TerminalConnectionDropdownTests

    Private ReadOnly m_elsewhere As Guid = Guid.NewGuid()
    Private m_siteQueries As Integer

    ''' <summary>
    ''' Answers the dropdown's queries: the site has one connection and knows no other; the
    ''' connection group table knows the connection from another site.
    ''' </summary>
    Private Function Fill(ByVal args As DBField.DropdownManagerClass.FillTableArgs) As DataTable
        Dim table As New DataTable
        table.Columns.Add("GUID", GetType(Guid))
        table.Columns.Add("Connection_Name", GetType(String))
        If args.SourceTableName = New ConnectionGroup().TableName Then
            table.Rows.Add(m_elsewhere, "Riser B")
            Return table
        End If
        table.Columns.Add("Site", GetType(String)).MaxLength = 50
        m_siteQueries += 1
        If m_siteQueries = 1 Then table.Rows.Add(Guid.NewGuid(), "Riser A", "North")
        Return table
    End Function

    Private Function Dropdown(ByVal ParamArray connections() As Object) As DataTable
        Dim list As New DataTable
        list.Columns.Add(New View.TerminalConnectionList().Fn(View.TerminalConnectionList.Fields.ConnectionGUID), GetType(Guid))
        For Each connection As Object In connections
            list.Rows.Add(connection)
        Next
        Dim manager = DirectCast(New View.TerminalConnectionList().ViewFields(View.TerminalConnectionList.Fields.ConnectionGUID.ToString()).DropdownManager, DropdownManagerSchemaClass)
        manager.UserPrivileges = New Privileges With {.CoreUser = New Unique.Framework.Security.Model.UserPrivileges With {.IsSystemAdministrator = True}}
        Dim args As New DBField.CustomDropdownArgs(New ModelState("TerminalConnection.LIST"), list.Columns(0), AddressOf Fill, Nothing, Nothing, Nothing)
        Return manager.CustomDropdown(args)
    End Function

    <Fact>
    Public Sub ARowWithoutAConnectionLeavesTheListWhole()
        Dim result = Dropdown(DBNull.Value, m_elsewhere)
        Assert.Equal({"Riser A", "Riser B"}, result.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Connection_Name"))).ToArray())
    End Sub

    <Fact>
    Public Sub AConnectionOnTwoRowsIsListedOnce()
        Dim result = Dropdown(m_elsewhere, m_elsewhere)
        Assert.Equal({"Riser A", "Riser B"}, result.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Connection_Name"))).ToArray())
    End Sub

End Class
