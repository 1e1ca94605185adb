' Puts one Interface911 template in the test database, then runs the drop-down list action for the
' AliFileTransfer schema's Interface911GUID field through the in-process controller and checks
' that the list holds exactly that template, keyed by its GUID and shown by its name.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>An ALI file transfer's 911 template list, as the record editor loads it when it drops down (DropDownList.LIST), offers the templates by name.</summary>
Public Class AliFileTransferTemplateListTests
    Implements IClassFixture(Of DaoTestDatabase)

    ''' <summary>
    ''' Shared, so the constructor's insert and the assertions use the same GUID.
    ''' </summary>
    Private Shared ReadOnly Template As Guid = Guid.NewGuid

    Public Sub New(db As DaoTestDatabase)
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings",
                        "Interface911", "PassthroughDevice", "AliFileTransfer")
        DaoTestDatabase.Execute(db.ConnectionString, "INSERT INTO Interface911 (GUID, Template_Name) VALUES ('" & Template.ToString & "', 'County PSAP')")
    End Sub

    <Fact>
    Public Sub TemplateListOffersTheTemplatesByName()
        Dim ms As New ModelState("DropDownList.LIST")
        ' The field and schema names together choose which list the drop-down action builds.
        ms.HashTable("Field_Name") = "Interface911GUID"
        ms.HashTable("SchemaName") = "AliFileTransfer"
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)

        ' Single fails unless exactly one entry comes back, the one template inserted.
        Dim row As DataRow = DirectCast(ms.HashTable("DropDownSet"), DataTable).Rows.Cast(Of DataRow).Single()
        Assert.Equal(Template, row("ValueKEY"))
        Assert.Equal("County PSAP", row("DataVALUE"))
    End Sub
End Class
