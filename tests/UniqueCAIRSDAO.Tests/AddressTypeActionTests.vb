Imports Unique.CAIRS.Common
Imports Unique.Framework
Imports Unique.Utilities

''' <summary>
''' DAOBase's basic actions as the program runs them (DAOEntry.ProcessRequest with the action key):
''' the list, the insert and the update of the address types, on the test database with the
''' tables their displays read.
''' </summary>
Public Class AddressTypeActionTests
    Implements IClassFixture(Of DaoTestDatabase)

    Public Sub New(db As DaoTestDatabase)
        db.CreateTables("AddressType", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField")
    End Sub

    Private Shared Function Run(actionKey As String, Optional ds As DataSet = Nothing) As ModelState
        Dim ms As New ModelState(actionKey)
        If ds IsNot Nothing Then ms.HashTable("DataSet") = ds
        Dim user As New Framework.Security.Model.UserPrivileges With {.UserGUID = Guid.NewGuid, .UserName = "tester", .IsSystemAdministrator = True}
        Unique.CAIRS.DAO.DAOEntry.ProcessRequest(ms, New Privileges With {.CoreUser = user}, New CAIRSCore.MemoryCache(Unique.Utilities.BaseClass.WinMemoryGroup.Instance()))
        Return ms
    End Function

    Private Shared Function Listed(id As Guid) As DataRow
        Return DirectCast(Run(Actions.AddressType.List).HashTable("DataSet"), DataSet).Tables(0).Select("GUID = '" & id.ToString & "'").Single
    End Function

    ''' <summary>
    ''' The list's own table carries a new row through the insert; the list reads it back, and an
    ''' update of the listed row changes the stored name.
    ''' </summary>
    <Fact>
    Public Sub InsertListAndUpdateWorkOnTheStoredRows()
        Dim ds As DataSet = DirectCast(Run(Actions.AddressType.List).HashTable("DataSet"), DataSet)
        Dim id As Guid = Guid.NewGuid
        ds.Tables(0).Rows.Add(id, "Mailing")

        Assert.True(CBool(Run(Actions.AddressType.Insert, ds).HashTable("ReturnValue")))

        Dim row As DataRow = Listed(id)
        Assert.Equal("Mailing", row("Address_Type"))

        row("Address_Type") = "Shipping"
        Assert.True(CBool(Run(Actions.AddressType.Update, row.Table.DataSet).HashTable("ReturnValue")))
        Assert.Equal("Shipping", Listed(id)("Address_Type"))
    End Sub

End Class
