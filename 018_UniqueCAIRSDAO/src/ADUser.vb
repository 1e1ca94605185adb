Imports System.DirectoryServices
Imports Unique.Utilities

''' <summary>
''' The users of an Active Directory domain, for the screens that add users and subscribers from
''' it. ADUser.LIST reads the domain with the administrator's credentials the screen asks for
''' ("DomainName", "AdminUser", "AdminPassword"); "NameFilter" is the start of the login names
''' listed (empty lists all). The DataSet holds UserName, FirstName, LastName, EMail and
''' Organizational_Unit.
''' </summary>
Public Class ADUser
    Inherits DAOBase

    Public Sub New()
        MyBase.New(New DAOBaseHelper("Active Directory Users", DAOBaseHelper.Options.ExcludeAllActions))
    End Sub

    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
        If p_modelState.ActionKey <> Common.Actions.ADUser.list Then
            MyBase.ManageCustomActionKey(p_modelState)
            Exit Sub
        End If

        Dim users As New DataTable("ADUser")
        For Each column As String In {"UserName", "FirstName", "LastName", "EMail", "Organizational_Unit"}
            users.Columns.Add(column, GetType(String))
        Next
        Using domain As New DirectoryEntry("LDAP://" & StringManip.ObjectToString(p_modelState.HashTable("DomainName")), StringManip.ObjectToString(p_modelState.HashTable("AdminUser")), StringManip.ObjectToString(p_modelState.HashTable("AdminPassword")))
            Using searcher As New DirectorySearcher(domain, "(&(objectCategory=person)(objectClass=user)(sAMAccountName=" & StringManip.ObjectToString(p_modelState.HashTable("NameFilter")) & "*))", {"sAMAccountName", "givenName", "sn", "mail", "distinguishedName"})
                For Each found As SearchResult In searcher.FindAll()
                    ' The organizational unit is the first OU of the user's distinguished name.
                    Dim ou As String = Array.Find(Value(found, "distinguishedName").Split(","c), Function(part) part.StartsWith("OU=", StringComparison.OrdinalIgnoreCase))
                    users.Rows.Add(Value(found, "sAMAccountName"), Value(found, "givenName"), Value(found, "sn"), Value(found, "mail"), If(ou Is Nothing, String.Empty, ou.Substring(3)))
                Next
            End Using
        End Using
        Dim ds As New DataSet
        ds.Tables.Add(users)
        p_modelState.HashTable("DataSet") = ds
    End Sub

    Private Shared Function Value(found As SearchResult, name As String) As String
        Return If(found.Properties(name).Count = 0, String.Empty, CStr(found.Properties(name)(0)))
    End Function

End Class
