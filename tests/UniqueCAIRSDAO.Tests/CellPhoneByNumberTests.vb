' Checks that a phone row inserted directly into CellPhoneMain comes back as the single DTO when a
' CellPhone.SELECT.ByNumber model state carrying the same number is dispatched through
' WinServiceController.TransferControl.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The rejected call screens look a cell phone up by its number (CellPhone.SELECT.ByNumber with
''' the key TelephoneNumber): the handler searches CellPhoneMain by its column Telephone_Number.
''' </summary>
Public Class CellPhoneByNumberTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        ' CreateTables returns early after its first call on the shared fixture, so this list has
        ' to name every table that any test of the class reads, CellPhoneMain included.
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "CellPhoneMain")
    End Sub

    <Fact>
    Public Sub TheStoredPhoneIsFoundByItsNumber()
        Dim phoneGuid As Guid = Guid.NewGuid()
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO CellPhoneMain (GUID, Telephone_Number) VALUES ('" & phoneGuid.ToString() & "', '6135550199')")
        Dim ms As New ModelState("CellPhone.SELECT.ByNumber")
        ms.HashTable(Unique.CAIRS.Common.Schema.CellPhoneMain.Fields.TelephoneNumber.ToString) = "6135550199"

        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Dim found As Object = ms.HashTable("DTOSingle")
        ' found is typed Object, so GUID is late-bound and read at run time from whatever DTO
        ' ended up under DTOSingle.
        Assert.Equal(phoneGuid, CType(found.GUID, Guid))
    End Sub
End Class
