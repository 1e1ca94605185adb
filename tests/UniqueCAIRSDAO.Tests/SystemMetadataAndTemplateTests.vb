' Holds two test classes, each dispatching one handler through
' WinServiceController.TransferControl against the fixture database. The scan test stores a report
' whose JSON names one real field and one the database has no column for, runs the scan, and reads
' the failures from the returned DataSet. The template test builds a StandardSetModel from a
' one-row set table with two buttons, one marked deleted, and runs the insert. It finds the
' template through the GUID the handler leaves on the model, then checks the template row and its
' buttons by direct SQL.
Imports Unique.Framework.StandardDirectory.Model
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' A handler brought into the build: the metadata scan (SystemMetadataMain.UPDATE.MetadataScan)
''' through the in-process dispatcher names the stored report's field that the database lacks.
''' </summary>
Public Class SystemMetadataScanTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "SystemMetadataMain", "SystemMetadataAssociation")
    End Sub

    <Fact>
    Public Sub TheScanNamesTheReportFieldThatTheDatabaseLacks()
        Dim report As New Unique.Meta.Report.Report With {.Key = "SiteReport", .Caption = "Sites", .PrimarySchemaKey = "Site"}
        For Each column As String In {"Site", "NoSuchColumn"}
            report.AddDisplayField(New Unique.Meta.Report.DisplayField With {.Field = New Unique.Meta.Report.FieldBase With {
                .Source = New Unique.Meta.Report.SingleSource With {.SchemaKey = "Site"},
                .Definition = New Unique.Meta.DBSchema.FieldDefinition With {.Name = column}}})
        Next
        ' Single quotes in the JSON are doubled so it can sit inside the SQL string literal below.
        Dim json As String = Unique.Meta.Util.Builder.SerializeObject(report).Replace("'", "''")
        ' The category is written as its Byte value.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard) VALUES (" &
                                CByte(Unique.Meta.Def.SystemMetadataCategory.Report) & ", 'SiteReport', 'Sites', '" & json & "')")
        ' The state carries no inputs; the scan works from the stored SystemMetadataMain rows.
        Dim ms As New ModelState("SystemMetadataMain.UPDATE.MetadataScan")

        WinServiceController.TransferControl(ms, True, False)

        Dim failed As DataTable = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0)
        ' Rows become "key|field" strings, and exactly one is expected, so the "Site" field must
        ' pass the scan and only NoSuchColumn is reported.
        Assert.Equal({"SiteReport|NoSuchColumn"}, failed.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Report Key")) & "|" & CStr(r("Field"))).ToArray())
    End Sub

End Class

''' <summary>
''' A handler brought into the build: a new standard set template (StandardSetTemplate.INSERT)
''' takes the set's switch type, set type and buttons, and the set is answered pointing at it.
''' </summary>
Public Class StandardSetTemplateInsertTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "SetType", "StandardSetTemplate", "StandardSetTemplateButton", "StandardSetTemplateButtonFeature", "StandardSetTemplateButtonFeatureParameter")
    End Sub

    <Fact>
    Public Sub TheTemplateTakesTheSetsSwitchTypeSetTypeAndButtons()
        Dim switchId As Guid = Guid.NewGuid, setType As Guid = Guid.NewGuid
        ' Switch type 3 is the value the template must copy.
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("INSERT INTO Switch (GUID, Switch_Type) VALUES ('{0}', 3)", switchId))
        Dim setTable As New DataTable
        setTable.Columns.Add("GUID", GetType(Guid))
        setTable.Columns.Add("SwitchGUID", GetType(Guid))
        setTable.Columns.Add("SetTypeGUID", GetType(Guid))
        setTable.Rows.Add(Guid.NewGuid, switchId, setType)
        Dim model As New StandardSetModel
        model.Initialize(setTable, True)
        ' Button 1 is kept and button 2 is marked deleted, so only one button row should reach the
        ' template.
        model.ButtonList = New List(Of ButtonDataModel) From {
            New ButtonDataModel With {.DTO = New Unique.DTO.Table.StandardButton.DTOBasic With {.ButtonNumber = 1, .ButtonType = 2}},
            New ButtonDataModel With {.DTO = New Unique.DTO.Table.StandardButton.DTOBasic With {.ButtonNumber = 2, .ButtonType = 2}, .IsDeleted = True}}
        Dim ms As New ModelState("StandardSetTemplate.INSERT")
        ms.HashTable("StandardSetModel") = model
        ms.HashTable("Set_Template_Name") = "Reception"

        WinServiceController.TransferControl(ms, True, False)

        ' The handler leaves the new template's GUID on the model's DTO, which GetModel reads back
        ' from the state; Value throws if it was never set.
        Dim template As Guid = StandardSetModel.GetModel(ms).DTO.StandardSetTemplateGUID.Value
        ' This FROM and WHERE tail is shared by the three single-column reads below.
        Dim where As String = String.Format(" FROM StandardSetTemplate WHERE GUID = '{0}'", template)
        Assert.Equal("Reception", CStr(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Set_Template_Name" & where)))
        Assert.Equal(3, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT Switch_Type" & where)))
        Assert.Equal(setType, CType(DaoTestDatabase.Execute(m_db.ConnectionString, "SELECT SetTypeGUID" & where), Guid))
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("SELECT COUNT(*) FROM StandardSetTemplateButton WHERE StandardSetTemplateGUID = '{0}' AND Button_Number = 1", template))))
        ' Together with the count above, 1 here shows that button 2, marked deleted, was not
        ' copied.
        Assert.Equal(1, CInt(DaoTestDatabase.Execute(m_db.ConnectionString, String.Format("SELECT COUNT(*) FROM StandardSetTemplateButton WHERE StandardSetTemplateGUID = '{0}'", template))))
    End Sub

End Class
