Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A user-defined dropdown's values through the in-process dispatcher (CustomDropdown.SELECT): a
''' request that carries an empty dropdown GUID gets the field's dropdown (made on the first visit)
''' and its value list.
''' </summary>
Public Class CustomDropdownSelectTests
    Implements IClassFixture(Of DaoTestDatabase)

    Public Sub New(db As DaoTestDatabase)
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "CustomDropdownFieldValues")
    End Sub

    <Fact>
    Public Sub AnEmptyDropdownGuidIsReplacedByTheFieldsDropdown()
        Dim ms As New ModelState("CustomDropdown.SELECT")
        ms.HashTable("Field_Name") = "Cell_Misc_1"
        ms.HashTable("GUID") = Guid.Empty
        WinServiceController.TransferControl(ms, True, False)

        Assert.Null(ms.Exception)
        Assert.NotEqual(Guid.Empty, CType(ms.HashTable("GUID"), Guid))
        Assert.NotNull(ms.HashTable("DataSet"))
    End Sub
End Class
