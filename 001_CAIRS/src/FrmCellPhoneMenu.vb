' Menu window listing cell phones. Settings configures the banner, icons and a custom action group
' for managing cell phone types. The views registered in SetViews decide which list action
' DoViewGrouping loads. CreateNewEditForm opens FrmCellPhoneMain with this menu's callback,
' display option and delete routine.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports CAIRS.ControlUtilities.Generic
Imports System.Windows.Forms
Imports Unique.CAIRS.Common.WorkOrders

Public Class FrmCellPhoneMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Shared so the constructor can pass the result to MyBase.New before the instance exists.
    ''' </summary>
    Public Shared Function Settings() As MenuListHelper

        Dim mySettings =
                New MenuListHelper(New CellPhone)

        mySettings.BannerImage = My.Resources.Images.CellPhone_24

        mySettings.Caption = "Cell Phone"
        Dim tImList As New ImageList()
        tImList.TransparentColor = Color.Transparent
        tImList.Images.Add("add", My.Resources.Images.CellPhone_Add_16)
        tImList.Images.Add("delete", My.Resources.Images.CellPhone_Delete_16)
        tImList.Images.Add("CellPhoneType", My.Resources.Images.CellPhone_Configuration_16)
        mySettings.ImageList = tImList

        ' Image indexes follow the order of Images.Add above: add at 0, delete at 1, CellPhoneType
        ' at 2, which is the 2 given to the action group.
        mySettings.ActionItems.InsertBegin.ImageIndex = 0
        mySettings.ActionItems.Delete.ImageIndex = 1

        Dim ActionSet As New UniqueActionSet(
            New Unique.CAIRS.Common.Actions.CellPhoneType(), Nothing)
        ActionSet.CustomCaption = "Manage Cell Phone Types"
        ActionSet.ImageForBanner = My.Resources.Images.CellPhone_24
        mySettings.ActionItems.CustomActionGroups.
            Add(New MenuListHelper.MenuActions.ActionGroup(
                ActionSet, 2))

        Return mySettings

    End Function

    Enum ViewKeys
        Simple
        CustomerCode
        Detailed
    End Enum

    Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
        ' In test mode it reports that views are supported without registering any.
        If testOnly Then
            Return True
        End If

        ' View keys are the enum names, which DoViewGrouping matches to pick a list action.
        SetView(ViewKeys.CustomerCode.ToString, "Customer Code")
        SetView(ViewKeys.Detailed.ToString, "View Detailed")
        Return True
    End Function

    Protected Overloads Overrides Sub DoViewGrouping(columnName As String)

        ' Simple, or any name not matched here, loads the default CellPhone.LIST action.
        Select Case columnName
            Case ViewKeys.CustomerCode.ToString
                InitForm("CellPhone.LIST.CellPhoneCustomerCodes")
            Case ViewKeys.Detailed.ToString
                InitForm("CellPhone.LIST.CELLPHONEDETAILS")
            Case Else
                InitForm("CellPhone.LIST")
        End Select

    End Sub

    Protected Overrides Function CreateTreeController(listActionKey As String) As ControlUtilities.GridTreeController.UniqueGridTreeController

        Dim returnObject = MyBase.CreateTreeController(listActionKey)
        ' Every list this menu builds gets UseSearchOnDemand turned on.
        returnObject.UseSearchOnDemand = True

        Return returnObject

    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain

        ' The menu's CallBack and ExecuteDeleteRecord are handed to the edit form, which passes
        ' them to its base class.
        Dim editForm = New FrmCellPhoneMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
        Return editForm

    End Function

    ''' <summary>
    ''' Groups the cell phone actions with the cell phone type actions, labelled "Dropdown
    ''' Management", as one security group.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim mySet As New ActionSecurityGroup(New CellPhone)
        mySet.AddActionClass(New CellPhoneType, "Dropdown Management")
        Return mySet
    End Function

End Class
