' Maps each global search category to a delegate that builds, and optionally shows, the desktop
' form for a search result. The constructor fills the category helper's client data once, and
' OpenRecord and the default property later look the delegate up by category key. Record
' categories construct a fresh edit form and call ShowForm with the result GUID. Menu, action and
' view categories decode the result's JSON tag, run a privilege check that throws when access is
' denied, and then navigate through GroupNavControl. IsSearchResultLocked is shared, so it can be
' called without an instance.
Imports CAIRS.ClientFacade
Imports CAIRS.GlobalSearch
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.CommonBase.Interfaces
Imports Unique.CAIRS.Common.GlobalSearch
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch
Imports Unique.Utilities.Menu

Namespace GlobalSearch

Public Class SearchClientHelper

    ''' <summary>
    ''' Holds the per-category entries whose ClientData carries the ShowMainFormFunc delegates set
    ''' up by DoMapClientData.
    ''' </summary>
    Public Property CategoryHelper As CairsNetSearchCategoryHelper(Of SearchCategoryDesktopClientData)

    Public Sub New()
        ' The helper must exist before DoMapClientData runs, because SetClientData writes into its
        ' categories.
        CategoryHelper = New CairsNetSearchCategoryHelper(Of SearchCategoryDesktopClientData)
        DoMapClientData()

    End Sub

    ''' <summary>
    ''' Each delegate builds its form only when invoked, so every OpenRecord or MainFormInstance
    ''' call gets a new form. Some categories share one form class and differ only by a constructor
    ''' argument: work order passes False and trouble ticket True, official account passes 1 and
    ''' unofficial 0, and equipment and service pass different menu items.
    ''' </summary>
    Private Sub DoMapClientData()
        SetClientData(SearchCategoryDefinition.CategoryKey.Site, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmSiteMain(Nothing, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Building, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmBuildingMain(Nothing, 0, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Organization, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmBasicOrganizationMain(Nothing, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Connection, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmConnectionGroupMain(Nothing, 0, Nothing)))
        ' Configured sets need their data loaded before the form can be chosen, so they use a
        ' dedicated function rather than a fixed constructor.
        SetClientData(SearchCategoryDefinition.CategoryKey.Set_Device, Function(srchRslt As SearchResult, isShowForm As Boolean) ConfiguredSetEditShowFunction(srchRslt, isShowForm))
        SetClientData(SearchCategoryDefinition.CategoryKey.Cell_Phone, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmCellPhoneMain(Nothing, 0, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Circuit, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New Frm_SettingsCircuitMain(Nothing, 0, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Subscriber, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmSubscriberMain(Nothing, 0, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Work_Order, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmParent_WorkOrderMain(Nothing, False, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Trouble_Ticket, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmParent_WorkOrderMain(Nothing, True, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Equipment, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmEquipmentAndServicesMain(Nothing, Nothing, New NewCAIRSMenuFormEventArgs With {
                .MenuItem = Main.Menu.EquipmentMenuItem
            }, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Service, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmEquipmentAndServicesMain(Nothing, Nothing, New NewCAIRSMenuFormEventArgs With {
                .MenuItem = Main.Menu.ServiceMenuItem
            }, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Official_Account, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmBillingAccountMain(Nothing, 1, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Unofficial_Account, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmBillingAccountMain(Nothing, 0, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Authorization_Code, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmAuthCodeMain(Nothing, 0, Nothing, False)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Profile, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmProfileMain(Nothing, 0, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.User, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmUserMain(Nothing, 0, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Menu, Function(srchRslt As SearchResult, isShowForm As Boolean) OpenMenu(srchRslt, isShowForm))
        SetClientData(SearchCategoryDefinition.CategoryKey.Action, Function(srchRslt As SearchResult, isShowForm As Boolean) OpenAction(srchRslt, isShowForm))
        SetClientData(SearchCategoryDefinition.CategoryKey.View, Function(srchRslt As SearchResult, isShowForm As Boolean) OpenView(srchRslt, isShowForm))

        SetClientData(SearchCategoryDefinition.CategoryKey.Phone_Book, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmPhoneBookMain(Nothing)))

        SetClientData(SearchCategoryDefinition.CategoryKey.Telephone_Control_Officer_Group, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmSubscriberManagerMain(Nothing, 0, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Resource_Manager_Group, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmResourceManagerMain(Nothing, 0, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Supervising_Manager, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmSupervisingManagerMain(Nothing)))

        SetClientData(SearchCategoryDefinition.CategoryKey.Cisco, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmCiscoPhoneMain(Nothing, 0, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.AS5300, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmAS5300Main(Nothing, 0, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.Switch, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New Frm_SwitchMain(Nothing, 0, Nothing)))
        SetClientData(SearchCategoryDefinition.CategoryKey.DSN_Directory, Function(srchRslt As SearchResult, isShowForm As Boolean) GenericEditMainShowFunction(srchRslt, isShowForm, New FrmDSNMain(Nothing, 0, Nothing)))
    End Sub

    ''' <summary>
    ''' Replaces the category's ClientData with a new object holding only the given delegate, so a
    ''' later call for the same key overrides an earlier one.
    ''' </summary>
    Private Sub SetClientData(categoryKey As SearchCategoryDefinition.CategoryKey, frmFunc As Func(Of SearchResult, Boolean, CAIRSBaseForm))
        CategoryHelper.Category(categoryKey).ClientData = New SearchCategoryDesktopClientData With {
            .ShowMainFormFunc = frmFunc
        }
    End Sub

    ''' <summary>
    ''' Shows the already built form for the result's GUID only when isShowForm is True; either way
    ''' the same form is returned to the caller.
    ''' </summary>
    Private Function GenericEditMainShowFunction(srchRslt As SearchResult, isShowForm As Boolean, frmMain As FrmGenericEditMain) As FrmGenericEditMain
        If isShowForm Then
            frmMain.ShowForm(srchRslt.GUID)
        End If
        Return frmMain
    End Function

    ''' <summary>
    ''' isShowForm is not read here. The form is opened through GroupNavControl and Nothing is
    ''' returned, so callers receive no form instance for menu results.
    ''' </summary>
    Private Function OpenMenu(srchRslt As SearchResult, isShowForm As Boolean) As CAIRSMenuForm
        ' The tag JSON was written at indexing time as a MenuSearchTagObject, so it carries the
        ' menu key needed for navigation.
        Dim srchTagObjForMenu As MenuSearchTagObject = Newtonsoft.Json.JsonConvert.DeserializeObject(Of MenuSearchTagObject)(srchRslt.TagJson)

        ' Check privileges
        CheckPrivilege(srchTagObjForMenu.MenuKey)

        ' Reached only if CheckPrivilege did not throw, so a restricted menu is never opened.
        GroupNavControl.OpenFormFromMenuKey(srchTagObjForMenu.MenuKey)
        Return Nothing
    End Function

    Private Function OpenAction(srchRslt As SearchResult, isShowForm As Boolean) As CAIRSMenuForm
        ' The action tag carries both the menu key and the action key, and both are checked before
        ' the action is performed.
        Dim srchTagObjForAction As MenuActionSearchTagObject = Newtonsoft.Json.JsonConvert.DeserializeObject(Of MenuActionSearchTagObject)(srchRslt.TagJson)

        ' Check privileges
        CheckPrivilege(srchTagObjForAction.MenuKey, srchTagObjForAction.ActionKey)

        GroupNavControl.OpenFormFromMenuKeyAndPerformAction(srchTagObjForAction.MenuKey, srchTagObjForAction.ActionKey)

        Return Nothing
    End Function

    Private Function OpenView(srchRslt As SearchResult, isShowForm As Boolean) As CAIRSMenuForm
        ' The view tag carries the menu key and the view key. Only the menu privilege is checked,
        ' because no action key is passed.
        Dim srchTagObjForAction As MenuViewSearchTagObject = Newtonsoft.Json.JsonConvert.DeserializeObject(Of MenuViewSearchTagObject)(srchRslt.TagJson)

        ' Check privileges
        CheckPrivilege(srchTagObjForAction.MenuKey)

        GroupNavControl.OpenFormFromMenuKeyAndSetView(srchTagObjForAction.MenuKey, srchTagObjForAction.ViewKey)

        Return Nothing
    End Function

    ''' <summary>
    ''' Throws ApplicationException with a user-facing message instead of returning a flag, which
    ''' stops the calling Open* method before navigation.
    ''' </summary>
    Private Sub CheckPrivilege(p_menuKey As String, Optional p_actionKey As String = Nothing)
        If IsSearchResultLocked(p_menuKey, p_actionKey) Then
            Throw New ApplicationException("Restricted based on the profile assigned to you. Please contact the system administrator for access.")
        End If


    End Sub


    ''' <summary>
    ''' Returns True when the menu item is unavailable, or when an action key is given and that
    ''' action is not allowed. Example: menu available, action key "X" not allowed gives True; the
    ''' same call with no action key gives False.
    ''' </summary>
    Public Shared Function IsSearchResultLocked(p_menuKey As String, Optional p_actionKey As String = Nothing) As Boolean

        Dim privileges As IPrivileges = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges

        ' The action check runs only for a non-Nothing action key, so menu-only and view results
        ' depend solely on MenuItemAvailable.
        If Not privileges.MenuItemAvailable(p_menuKey) OrElse (p_actionKey IsNot Nothing AndAlso Not privileges.ActionAllowed(p_actionKey)) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Builds the set form from the record's stored settings instead of using a fixed form type.
    ''' </summary>
    Private Function ConfiguredSetEditShowFunction(srchRslt As SearchResult, isShowForm As Boolean) As FrmGenericEditMain

        Dim editRecordHelper As New FrmSetManagementList.EditRecordHelper
        ' Loads the data for this GUID before CreateSetRecordFromSettings, which builds the form
        ' from the helper's current state.
        editRecordHelper.LoadDataNeededForShow(srchRslt.GUID, Nothing)

        Dim frmMain As FrmGenericEditMain = editRecordHelper.CreateSetRecordFromSettings(Nothing)

        If isShowForm Then
            frmMain.ShowForm(srchRslt.GUID)
        End If

        Return frmMain

    End Function

    ''' <summary>
    ''' Same pattern as GenericEditMainShowFunction, applied to list forms.
    ''' </summary>
    Private Function GenericListMainShowFunction(srchRslt As SearchResult, isShowForm As Boolean, frmMain As FrmGenericListMain) As FrmGenericListMain
        If isShowForm Then
            frmMain.ShowForm(srchRslt.GUID)
        End If
        Return frmMain
    End Function

    ''' <summary>
    ''' Opens the main(Edit/List) form of the category that is based on the searchResult given
    ''' </summary>
    Public Function OpenRecord(srchRslt As SearchResult) As CAIRSBaseForm
        ' Always passes True, so the looked-up delegate both builds and shows the form for the
        ' result's category.
        Return CategoryHelper.Category(srchRslt.CategoryKey).ClientData.ShowMainFormFunc(srchRslt, True)
    End Function

    ''' <summary>
    ''' Passes False, so record categories return a built but unshown form. The category comes from
    ''' the argument, not from srchRslt.
    ''' </summary>
    Default Public ReadOnly Property MainFormInstance(srchRslt As SearchResult, categoryKey As SearchCategoryDefinition.CategoryKey) As CAIRSBaseForm
        Get
            Return CategoryHelper.Category(categoryKey).ClientData.ShowMainFormFunc(srchRslt, False)
        End Get
    End Property


End Class

End Namespace
