Imports Unique.Framework.BulkImport
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The save of a phone project's import records whose switch is a Cisco one, by the Cisco phone
''' save: the bulk import screen's upload (BulkImportRecord.INSERT, the batch of uploaded rows under
''' CustomDTOValue) and the record grid's edit (BulkImportRecord.UPDATE with the grid's DataSet).
''' </summary>
Public Class BulkImportRecordSaveTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "BulkImportProject", "BulkImportProjectStandardSetDefault", "BulkImportCiscoPhone")
    End Sub

    ''' <summary>A Cisco phone project with the uploaded row (cells: a name, then the MAC address); the upload's progress note.</summary>
    Private Function Upload(project As Unique.DTO.Table.BulkImportProject.DTOBasic, row As String) As String
        Dim switchGuid As Guid = Guid.NewGuid
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO Switch (GUID, Switch_Name, Switch_Type) VALUES ('" & switchGuid.ToString & "', 'CUCM', " & CByte(Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager) & ");" &
            "INSERT INTO BulkImportProject (GUID, Import_Project_Identifier, Import_Type) VALUES ('" & project.GUID.ToString & "', 'Lobby phones', 0);" &
            "INSERT INTO BulkImportProjectStandardSetDefault (GUID, BulkImportProjectGUID, SwitchGUID) VALUES (NEWID(), '" & project.GUID.ToString & "', '" & switchGuid.ToString & "')")
        Dim data As BulkUploadData = BulkUploadData.StartNew(project, Nothing)
        data.TemplateJson = "{""AssociationList"":[{""ReportField"":{""ColumnIndex"":1},""SystemField"":{""FieldName"":""MAC_Address""}}]}"
        data.Row.Add(row)
        Dim insert As New ModelState("BulkImportRecord.INSERT")
        insert.HashTable("CustomDTOValue") = data
        WinServiceController.TransferControl(insert, True, False)
        Assert.Null(insert.Exception)
        Return DirectCast(insert.HashTable("CustomDTOValue"), BulkUploadData).AddedProgressMessage
    End Function

    Private Function List(project As Guid) As DataSet
        Dim ms As New ModelState("BulkImportRecord.LIST")
        ms.HashTable("GUID") = project
        ' The drop-downs of the record's fields (organization, subscriber, customer code, account) read the
        ' billing schema's views; the list is read without them.
        ms.HashTable("SkipExtendedProperties") = True
        WinServiceController.TransferControl(ms, True, False)
        Assert.Null(ms.Exception)
        Return DirectCast(ms.HashTable("DataSet"), DataSet)
    End Function

    <Fact>
    Public Sub AnUploadedCiscoPhoneRowIsSavedAndListedWithItsProject()
        Dim project As New Unique.DTO.Table.BulkImportProject.DTOBasic With {.GUID = Guid.NewGuid, .ImportType = Unique.DTO.Table.BulkImportProject.ImportType.Standard_Set}

        Assert.Equal("1 added, 0 updated, 0 with errors.", Upload(project, "Lobby" & vbTab & "00:11:22:aa:bb:cc"))

        Assert.Equal("SEP001122AABBCC", List(project.GUID).Tables(0).Rows.Cast(Of DataRow).Single()("Cisco_Device_Name"))
    End Sub

    <Fact>
    Public Sub ARowWithoutAddressOrNameIsAnErrorUntilTheGridGivesItOne()
        Dim project As New Unique.DTO.Table.BulkImportProject.DTOBasic With {.GUID = Guid.NewGuid, .ImportType = Unique.DTO.Table.BulkImportProject.ImportType.Standard_Set}
        Assert.Equal("1 added, 0 updated, 1 with errors.", Upload(project, "Lobby" & vbTab))
        Dim ds As DataSet = List(project.GUID)
        Dim row As DataRow = ds.Tables(0).Rows(0)
        Assert.Equal(CByte(Unique.DTO.Table.BulkImportFile.ImportStatus.Failed), row("Import_Status"))

        row("Cisco_Device_Name") = "SEPLOBBY"
        Dim update As New ModelState("BulkImportRecord.UPDATE")
        update.HashTable("DataSet") = ds.GetChanges()
        WinServiceController.TransferControl(update, True, False)

        Assert.Null(update.Exception)
        Assert.Equal(CByte(Unique.DTO.Table.BulkImportFile.ImportStatus.Not_Started), DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Import_Status FROM BulkImportCiscoPhone WHERE BulkImportProjectGUID = '" & project.GUID.ToString & "'"))
    End Sub
End Class
