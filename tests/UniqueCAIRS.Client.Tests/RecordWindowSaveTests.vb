Imports System.Data.SqlClient
Imports System.Reflection
Imports Unique.CAIRS.Common.Schema

''' <summary>Record windows that the menus open for a new or an existing record (a billing account, a site).</summary>
Public Class RecordWindowSaveTests

    Private Shared Sub Execute(connection As String, sql As String)
        Using c As New SqlConnection(connection)
            c.Open()
            Call New SqlCommand(sql, c).ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub TheOfficialAccountsMenuOpensTheBillingAccountWindowForItsAccountType()
        ' The billing account window reads its system settings as it is made: a database of its own with none set.
        Const server As String = "Server=127.0.0.1,1433;User ID=sa;Password=StandIn_1;Encrypt=false"
        Try
            Execute(server & ";Database=master", "DROP DATABASE [CairsClientRecordWindowTest]")
        Catch ex As SqlException
            ' Not left over from an earlier run.
        End Try
        Execute(server & ";Database=master", "CREATE DATABASE [CairsClientRecordWindowTest]")
        Execute(server & ";Database=CairsClientRecordWindowTest", "CREATE TABLE SystemSettings (GUID uniqueidentifier PRIMARY KEY, Setting_Name nvarchar(128), Setting_Value nvarchar(255), " &
                "Category nvarchar(128), System_Setting_Description nvarchar(2000), Data_Type int, Min_Number_Value int, Max_Number_Value int)")
        Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = server & ";Database=CairsClientRecordWindowTest"
        Try
            ' CAIRSMenu's official entry gives display option 1 (Account_Type.Official); a row and New open the menu's edit window.
            Using menu As New CAIRS.FrmBillingAccountSummaryMenu(New CAIRS.NewCAIRSMenuFormEventArgs With {.DisplayOptionForForm = BillingAccount.Account_Type.Official})
                Using frm = DirectCast(GetType(CAIRS.FrmBillingAccountSummaryMenu).GetMethod("CreateNewEditForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(menu, Nothing), CAIRS.FrmGenericEditMain)
                    Assert.IsType(Of CAIRS.FrmBillingAccountMain)(frm)
                    Assert.Equal(CLng(BillingAccount.Account_Type.Official), frm.FormDisplayOption)
                End Using
            End Using
        Finally
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = Nothing
            SqlConnection.ClearAllPools()
            Execute(server & ";Database=master", "DROP DATABASE [CairsClientRecordWindowTest]")
        End Try
    End Sub

    <Fact>
    Public Sub ANewSiteFromTheSitesListTakesTheRootSiteLevel()
        ' Site.LIST's site tree as 018 Site.DoSiteTree hands it back: the sites with no parent and the site levels by number.
        Dim tree As New DataSet
        tree.Tables.Add("RootSites").Columns.Add("GUID", GetType(Guid))
        Dim levels = tree.Tables.Add("DropDown_" & Site.Fields.Site_Level.ToString)
        levels.Columns.Add("ValueKEY", GetType(Byte))
        levels.Columns.Add("Level_Name", GetType(String))
        levels.Rows.Add(CByte(2), "Region")
        levels.Rows.Add(CByte(3), "Base")
        Dim siteList As New Unique.Utilities.ModelState(Unique.CAIRS.Common.Actions.Site.List)
        siteList.HashTable("SiteTree_Dataset") = tree

        Assert.Equal(CByte(2), CAIRS.Frm_SettingsTabSites.NewSiteLevelNumber(siteList))
    End Sub

End Class
