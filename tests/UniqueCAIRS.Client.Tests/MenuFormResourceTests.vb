Imports System.Data.SqlClient
Imports System.Windows.Forms

''' <summary>
''' Menu forms as the navigation bar makes them (FormClassAndInstance: the form's type with a
''' NewCAIRSMenuFormEventArgs): their images, and the system settings menus' lists.
''' </summary>
Public Class MenuFormResourceTests

    Private Shared Function Create(formType As Type) As CAIRS.CAIRSMenuForm
        Return DirectCast(Activator.CreateInstance(formType, New Object() {New CAIRS.NewCAIRSMenuFormEventArgs()}), CAIRS.CAIRSMenuForm)
    End Function

    <Fact>
    Public Sub TheImageListFormsGetTheImagesTheyName()
        ' The designer's image lists read a stream from the form's resources; the others add My.Resources images.
        For Each formType In {GetType(CAIRS.FrmArchiveRestoreMenu), GetType(CAIRS.FrmMissingUnbilledAuthcodeMenu), GetType(CAIRS.FrmPaymentHistoryMenu2)}
            Using frm As CAIRS.CAIRSMenuForm = Create(formType)
                Dim list As ImageList = frm.GetType().GetProperty("ImageList1", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm)
                Assert.Equal(2, list.Images.Count)
            End Using
        Next
        ' These reach the server or the navigation bar (WPF) as they open, or open inside the order screen: their designer's streams are read as it reads them.
        For Each stream In {New With {.Form = GetType(CAIRS.FrmImportCoreData), .Name = "ImageList1.ImageStream", .Count = 1}, New With {.Form = GetType(CAIRS.Frm_SettingsSecurityMonitor), .Name = "ImageList.ImageStream", .Count = 1},
                            New With {.Form = GetType(CAIRS.ctlWorkOrderInfo), .Name = "ilBtnPics.ImageStream", .Count = 1}, New With {.Form = GetType(CAIRS.FrmImportSetDevices), .Name = "ImageList1.ImageStream", .Count = 1},
                            New With {.Form = GetType(CAIRS.WorkCenterFieldControl), .Name = "lstFlowPics.ImageStream", .Count = 2}, New With {.Form = GetType(CAIRS.frm_WorkOrderDetail), .Name = "ilWorkOrder.ImageStream", .Count = 3},
                            New With {.Form = GetType(CAIRS.frm_WorkOrderDetail), .Name = "ImageList1.ImageStream", .Count = 3}}
            Using list As New ImageList
                list.ImageStream = CType(New Global.System.ComponentModel.ComponentResourceManager(stream.Form).GetObject(stream.Name), ImageListStreamer)
                Assert.Equal(stream.Count, list.Images.Count)
            End Using
        Next
        For Each formType In {GetType(CAIRS.FrmCALTETIXDeviceMenu), GetType(CAIRS.FrmDSNMenu), GetType(CAIRS.FrmFeatureKeyTemplateList),
                              GetType(CAIRS.FrmFeatureManagementMenu), GetType(CAIRS.FrmFeaturePkgList), GetType(CAIRS.FrmFKMList), GetType(CAIRS.Frm_SettingsEmailSettingsGenMenu)}
            Using frm As CAIRS.CAIRSMenuForm = Create(formType)
                Assert.True(frm.GetImageListForActionItems().Images.Count > 0, formType.Name)
            End Using
        Next
    End Sub

    Private Shared Sub Execute(connection As String, sql As String)
        Using c As New SqlConnection(connection)
            c.Open()
            Call New SqlCommand(sql, c).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Runs in an application domain of its own: the facade's SOAP client turns the domain's configuration to the
    ''' machine's under Mono, which the start's test (StartupManagerTests) must not meet.
    ''' </summary>
    Public Class SettingsMenus
        Inherits MarshalByRefObject

        ''' <summary>Each menu's list filter (field=value type), after it loaded its list on this database.</summary>
        Public Function Filters(cs As String) As String()
            CAIRS.UICore.CoreSettingsManager.Initialize()
            Unique.CoreBase.Root.DAOCore.DAOSettings.OverrideConnectionString = cs
            Unique.Base.Gateway.Settings.UseWebService = False
            CAIRS.DisplayMessage.SuppressMessages = True
            Dim found As New List(Of String)
            For Each formType In {GetType(CAIRS.FrmBillingSettingsMenu), GetType(CAIRS.FrmCallRecordSettingsMenu), GetType(CAIRS.Frm_SettingsEmailSettingsGenMenu)}
                Using frm As CAIRS.CAIRSMenuForm = Create(formType)
                    frm.LoadData()
                    Dim grid As CAIRS.GridControl = GetType(CAIRS.CAIRSMenuListForm).GetProperty("grdPickList", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm)
                    Dim item As Unique.Utilities.Search.Item = DirectCast(grid.OriginalModelState.HashTable("SearchController_SearchGroup"), Unique.Utilities.Search.Group).Items.Single()
                    found.Add(item.FieldName & "=" & CStr(item.ParameterValue) & " " & item.ParameterDataType.ToString())
                End Using
            Next
            Return found.ToArray()
        End Function
    End Class

    <Fact>
    Public Sub TheSettingsMenusAskForTheirCategoryAndTheVendorMediaMenuOpens()
        ' The menus read their settings from a database of their own (the stand-in's address as the other tests write it).
        Const server As String = "Server=127.0.0.1,1433;User ID=sa;Password=StandIn_1;Encrypt=false"
        Try
            Execute(server & ";Database=master", "DROP DATABASE [CairsClientMenuResourceTest]")
        Catch ex As SqlException
            ' Not left over from an earlier run.
        End Try
        Execute(server & ";Database=master", "CREATE DATABASE [CairsClientMenuResourceTest]")
        Execute(server & ";Database=CairsClientMenuResourceTest", "CREATE TABLE SystemSettings (GUID uniqueidentifier PRIMARY KEY, Setting_Name nvarchar(128), Setting_Value nvarchar(255), " &
                "Category nvarchar(128), System_Setting_Description nvarchar(2000), Data_Type int, Min_Number_Value int, Max_Number_Value int)")
        Dim domain As AppDomain = AppDomain.CreateDomain("Settings menus", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            Dim menus = DirectCast(domain.CreateInstanceAndUnwrap(GetType(SettingsMenus).Assembly.FullName, GetType(SettingsMenus).FullName), SettingsMenus)
            Assert.Equal({"Category=Billing String", "Category=Call Records String", "Category=EMail String"}, menus.Filters(server & ";Database=CairsClientMenuResourceTest"))
        Finally
            AppDomain.Unload(domain)
        End Try
        Using frm As CAIRS.CAIRSMenuForm = Create(GetType(CAIRS.FrmVendorMediaGroupListMenu))
            Assert.IsType(Of CAIRS.FrmVendorMediaGroupListMenu)(frm)
        End Using
    End Sub

End Class
