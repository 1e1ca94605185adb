Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>The record editor loads a reference list that its record leaves unfilled as the list drops down (DropDownList.LIST), as the list grids do.</summary>
<Collection("User settings")>
Public Class RecordEditorListLoadTests

    Private Shared Sub Execute(connection As String, sql As String)
        Using c As New SqlConnection(connection)
            c.Open()
            Call New SqlCommand(sql, c).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' A new switch sync project as SwitchSyncProject.INSERT.BEGIN gives it: its Switch Name's list is left unfilled
    ''' (DropDown_SwitchGUID with no rows). The user enters the cell: the list drops down with the switches, and one is picked.
    ''' </summary>
    <Fact>
    Public Sub ANewProjectsSwitchListIsLoadedAsItDropsDown()
        ' The test's database (LocalSqlServer), made afresh as the hunt group test makes it, signed in as an administrator.
        Dim cs As String = System.Configuration.ConfigurationManager.ConnectionStrings("LocalSqlServer").ConnectionString
        Dim master As String = New SqlConnectionStringBuilder(cs) With {.InitialCatalog = "master"}.ConnectionString
        Dim name As String = New SqlConnectionStringBuilder(cs).InitialCatalog
        SqlConnection.ClearAllPools()
        Try
            Execute(master, "DROP DATABASE [" & name & "]")
        Catch ex As SqlException
            ' Not left over from an earlier run.
        End Try
        Execute(master, "CREATE DATABASE [" & name & "]")
        Dim tables As New DataSet
        Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(tables, Nothing, Nothing)
        For Each table In {"User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath",
                          "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "UserSettings", "Switch"}
            HuntGroupConversionTests.Create(cs, tables, table)
        Next
        Dim switch As Guid = Guid.NewGuid
        Execute(cs, "INSERT INTO Switch (GUID, Switch_Name) VALUES ('" & switch.ToString & "', 'Switch75')")
        CAIRS.UICore.CoreSettingsManager.Initialize()
        Dim configSystem As FieldInfo = GetType(System.Configuration.ConfigurationManager).GetField("configSystem", BindingFlags.Static Or BindingFlags.NonPublic)
        Dim ownConfiguration As Object = configSystem.GetValue(Nothing)
        Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = cs
        Dim useWebService As Boolean = Unique.Base.Gateway.Settings.UseWebService
        Unique.Base.Gateway.Settings.UseWebService = False
        CAIRS.DisplayMessage.SuppressMessages = True
        CAIRS.WinController.TransferControl(New Unique.Utilities.ModelState("Maintenance.GetAllSystemSettings"), Nothing, False)
        configSystem.SetValue(Nothing, ownConfiguration)
        Execute(cs, "UPDATE User_Main SET New_Unauthorized_User = 0, Is_System_Administrator = 1, Disabled = 0")
        Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
        Try
            Dim record As New DataSet
            Dim project As DataTable = record.Tables.Add("SwitchSyncProject")
            project.Columns.Add("GUID", GetType(Guid))
            project.Columns.Add("SwitchGUID", GetType(Guid)).Caption = "Switch Name"
            Dim switches As DataTable = record.Tables.Add("DropDown_SwitchGUID")
            switches.Columns.Add("ValueKEY", GetType(Guid))
            switches.Columns.Add("DataVALUE", GetType(String))
            Using f As New Form, amc As New CAIRS.AddModifyDisplayControl With {.Dock = DockStyle.Fill}
                f.Controls.Add(amc)
                amc.Initialize(record, 0, False)
                f.Show()

                ' The user enters the cell: its list drops down.
                Dim view As DataGridView = amc.TheGrid.GridView
                view.Focus()
                view.CurrentCell = view.Rows(0).Cells(amc.TheGrid.DisplayLayout.Bands(0).Columns("SwitchGUID").GridColumn.Index)
                Application.DoEvents()
                Dim open = DirectCast(GetType(Infragistics.Win.DropDownManager).GetField("open", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), System.Collections.IDictionary)
                Dim list As ListBox = open.Values.Cast(Of Object).Select(Function(e) e.GetType().GetField("Content").GetValue(e)).OfType(Of ListBox).Single
                Assert.Equal({"Switch75"}, list.Items.Cast(Of String))
                ' The user picks it and presses Enter.
                list.SelectedIndex = 0
                GetType(Control).GetMethod("OnKeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(list, {New KeyEventArgs(Keys.Enter)})
                Assert.Equal(switch, amc.CurrentFieldValue("SwitchGUID"))
            End Using
        Finally
            configSystem.SetValue(Nothing, ownConfiguration)
            Unique.Utilities.BaseClass.WinMemoryGroup.Instance().Session.RemoveFromCache("PrivilegeSessionKey")
            CAIRS.DisplayMessage.SuppressMessages = False
            Unique.Base.Gateway.Settings.UseWebService = useWebService
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = Nothing
            SqlConnection.ClearAllPools()
        End Try
    End Sub

End Class
