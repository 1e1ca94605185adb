' Dispatches list keys for script arguments, billing info, the site tree, configuration package
' fields and user favorites. It then checks the rows, their order or the dropdown entries each
' handler returns. Construction and disposal reset the cached privilege session, the constructor
' installs the core manager and creates the tables used here. Send packs alternating name/value
' arguments into a ModelState and dispatches it. Table then pulls a result table from the DataSet
' left under "DataSet", by index 0 or by name.
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' List keys through the in-process dispatcher, one of each kind of mend: a handler pointed at the
''' columns its view has, a column its handler names given to its table, the site level dropdown
''' keyed on the level number the sites hold, a join that names its first table, the custom
''' fields a package's field list adds to its field dropdown, and a handler's parent field named as its table names it.
''' </summary>
Public Class ListNameKeyTests
    Implements IClassFixture(Of DaoTestDatabase), IDisposable

    Private ReadOnly m_db As DaoTestDatabase

    Public Sub New(db As DaoTestDatabase)
        m_db = db
        ' Clears any cached privilege session before the core manager and tables are set up for
        ' this instance.
        NewSession()
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "SiteLevel", "SwitchSiteAssociation", "BillingGlobalInfo", "SwitchScriptActionArgAssoc", "SwitchScriptParameter", "SwitchScriptArgsToParameters", "ConfigurationPackageFields", "UserSettingsFavorites")
    End Sub

    ''' <summary>The process signs in afresh on this class's database (the session of another class's database is dropped with it).</summary>
    Private Shared Sub NewSession()
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        NewSession()
    End Sub

    ''' <summary>
    ''' Items are name, value pairs: items(0) is a HashTable key and items(1) its value, and so on.
    ''' An odd count makes items(i + 1) fall outside the array and throws IndexOutOfRangeException.
    ''' No items sends the key alone.
    ''' </summary>
    Private Shared Function Send(key As String, ParamArray items As Object()) As ModelState
        Dim ms As New ModelState(key)
        For i As Integer = 0 To items.Length - 1 Step 2
            ms.HashTable(CStr(items(i))) = items(i + 1)
        Next
        WinServiceController.TransferControl(ms, True, False)
        Return ms
    End Function

    ''' <summary>
    ''' With no name it returns the first table. DataSet.Tables(name) returns Nothing for an unknown
    ''' name, so a missing dropdown surfaces later as NullReferenceException.
    ''' </summary>
    Private Shared Function Table(ms As ModelState, Optional name As String = Nothing) As DataTable
        Dim ds As DataSet = DirectCast(ms.HashTable("DataSet"), DataSet)
        Return If(name Is Nothing, ds.Tables(0), ds.Tables(name))
    End Function

    <Fact>
    Public Sub ScriptArgumentsListByTheirActionAssociationInParameterOrder()
        Dim script As Guid = Guid.NewGuid, action As Guid = Guid.NewGuid
        ' Extension has SortPosition 1 and Port has 2. The associations below are inserted Port
        ' first, so the expected Extension, Port order comes from the parameters' sort positions.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SwitchScriptParameter (ScriptGUID, Parameter_Name, SortPosition, IsOptional, IsByRef) VALUES ('" & script.ToString & "', 'Port', 2, 0, 0), ('" & script.ToString & "', 'Extension', 1, 0, 0)")
        ' The third association belongs to a random action and must be filtered out by the action
        ' sent as GUID.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SwitchScriptActionArgAssoc (GUID, SwitchScriptActnAssocGUID, ScriptGUID, Parameter_Name) VALUES (NEWID(), '" & action.ToString & "', '" & script.ToString & "', 'Port'), (NEWID(), '" & action.ToString & "', '" & script.ToString & "', 'Extension'), (NEWID(), NEWID(), '" & script.ToString & "', 'Port')")

        Dim rows = Table(Send("SwitchScriptActionArgAssoc.LIST", "GUID", action)).Rows.Cast(Of DataRow)
        Assert.Equal({"Extension", "Port"}, rows.Select(Function(r) CStr(r("Parameter_Name"))).ToArray)
    End Sub

    <Fact>
    Public Sub BillingGlobalInfoListsByItsFiscalYearEndDate()
        ' Later is inserted first with the later fiscal year end. The expected Earlier, Later
        ' order therefore shows the list sorts ascending on Fiscal_Year_End_Date.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO BillingGlobalInfo (GUID, Contact, Street, City, Fiscal_Year_End_Date) VALUES (NEWID(), 'Later', '', '', '2026-09-30'), (NEWID(), 'Earlier', '', '', '2025-09-30')")

        Assert.Equal({"Earlier", "Later"}, Table(Send("BillingGlobalInfo.LIST")).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Contact"))).ToArray)
    End Sub

    <Fact>
    Public Sub SiteTreeNamesTheLevelOfItsSites()
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SiteLevel (GUID, Level_Number, Level_Name) VALUES (NEWID(), 1, 'Region')")
        ' Site_Level 1 matches Level_Number 1, which ties North to the Region level.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO Site (GUID, Site_Level, Site, Hide_Site_In_Portal) VALUES (NEWID(), 1, 'North', 0)")

        ' The tree comes back under SiteTree_Dataset rather than DataSet, and the level dropdown
        ' is a named table in it. In that table ValueKEY holds the level number and DataVALUE the
        ' level name.
        Dim levels As DataTable = DirectCast(Send("Site.LIST").HashTable("SiteTree_Dataset"), DataSet).Tables("DropDown_Site_Level")
        ' The level list is filled twice (the dropdown of Site_Level, then the tree's own level list);
        ' both key the level by its number.
        Assert.Equal({"Region"}, levels.Select("ValueKEY = 1").Select(Function(r) CStr(r("DataVALUE"))).Distinct().ToArray)
    End Sub

    <Fact>
    Public Sub SiteTreeOfASwitchHoldsTheSwitchsSites()
        Dim switchA As Guid = Guid.NewGuid, siteA As Guid = Guid.NewGuid
        ' Only East is associated with switchA. West has no association and must be left out of
        ' the switch's tree.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO Site (GUID, Site_Level, Site, Hide_Site_In_Portal) VALUES ('" & siteA.ToString & "', 0, 'East', 0), (NEWID(), 0, 'West', 0)")
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO SwitchSiteAssociation (GUID, SwitchGUID, SiteGUID) VALUES (NEWID(), '" & switchA.ToString & "', '" & siteA.ToString & "')")

        Dim sites As DataTable = DirectCast(Send("Site.LIST", "SwitchGUID", switchA).HashTable("SiteTree_Dataset"), DataSet).Tables("Site")
        ' Single() fails if West or a duplicate of East appears.
        Assert.Equal("East", sites.Rows.Cast(Of DataRow).Single()("Site"))
    End Sub

    <Fact>
    Public Sub PackageCustomFieldsJoinTheFieldDropdown()
        Dim package As Guid = Guid.NewGuid
        ' The Field_Name value Shoe size is what the dropdown's ValueKEY must carry.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO ConfigurationPackageFields (GUID, PackageGUID, Display_Name, Field_Name, Availability) VALUES (NEWID(), '" & package.ToString & "', 'WorkFlowCustomField.List', 'Shoe size', 0)")

        ' Package_Type is sent as the Byte of the PackageType enum's None member.
        Dim ms As ModelState = Send("ConfigurationPackageFields.LIST", "GUID", package, "Package_Type", CByte(Unique.CAIRS.Common.Schema.ConfigurationPackage.PackageType.None))
        ' DataTable.Select takes a filter expression; Single() fails unless exactly one dropdown
        ' row has that key.
        Dim added As DataRow = Table(ms, "DropDown_Field_Name").Select("ValueKEY = 'Shoe size'").Single()
        Assert.Equal("Custom Field", added("Display"))
    End Sub

    <Fact>
    Public Sub FavoritesListTheRecordOfTheUserTheirGuidNames()
        Dim user As Guid = Guid.NewGuid
        ' Only the first row belongs to user. The second row, with Arrangement_Method 0, must be
        ' filtered out.
        DaoTestDatabase.Execute(m_db.ConnectionString, "INSERT INTO UserSettingsFavorites (GUID, UserGUID, View_Style, Arrangement_Method) VALUES (NEWID(), '" & user.ToString & "', 1, 2), (NEWID(), NEWID(), 0, 0)")

        ' The user is sent as GUID, and the only value expected back is that user's
        ' Arrangement_Method 2.
        Assert.Equal({CByte(2)}, Table(Send("UserFavoriteMain.LIST", "GUID", user)).Rows.Cast(Of DataRow).Select(Function(r) CByte(r("Arrangement_Method"))).ToArray)
    End Sub

End Class
