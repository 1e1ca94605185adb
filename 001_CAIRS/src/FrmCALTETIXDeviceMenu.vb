' Sets up the CALTETIX device list by passing the base tree form a MenuListHelper that
' MenuSettings builds around a new CALTETIXDevice action. MenuSettings adds add, delete and
' set-type icons and a custom action group for the CALTETIXSetType action. When a record is
' opened, CreateNewEditForm builds a FrmCALTETIXDeviceMain with this form's CallBack, display
' option and ExecuteDeleteRecord. RelatedActions puts the device action and the set-type action,
' the latter labelled "Dropdown Management", into one security group.
Imports System.Windows.Forms
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.FrmGenericEditDetails
Imports Unique.Utilities.Menu

''' <summary>
''' List of CALTETIX devices. Besides add and delete, it offers a custom action group for managing set
''' types and user agent IDs.
''' </summary>
Public Class FrmCALTETIXDeviceMenu
    Inherits CAIRSMenuTreeForm


    Public Sub New(ByVal e As CAIRS.NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings(), e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim settings As New CAIRSMenuListForm.MenuListHelper(New CALTETIXDevice())
        settings.BannerImage = My.Resources.Images.Devices_24
        settings.Caption = "CALTETIX Device"
        Dim il As New ImageList()
        il.TransparentColor = Drawing.Color.Transparent
        il.Images.Add("add", My.Resources.Images.Add16)
        il.Images.Add("delete", My.Resources.Images.delete_16)
        il.Images.Add("SetType", My.Resources.Images.Export_Set_Type_16)
        settings.ImageList = il
        ' ImageList indexes follow the order of Images.Add, so "add" is 0, "delete" is 1 and
        ' "SetType" is 2.
        settings.ActionItems.InsertBegin.ImageIndex = 0
        settings.ActionItems.Delete.ImageIndex = 1

        Dim SetTypeAction As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.CALTETIXSetType, Nothing)
        SetTypeAction.CustomCaption = "Manage Set Type or User Agent ID"
        SetTypeAction.ImageForBanner = My.Resources.Images.Export_Set_Type_24
        ' The 2 selects the "SetType" icon added above.
        settings.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(SetTypeAction, 2))

        Return settings
    End Function

    ''' <summary>
    ''' The Select has no cases, so every column name leads straight to InitForm.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case Else
        End Select
        Me.InitForm()
        Return
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Passes this menu's CallBack, DisplayOptionForForm and ExecuteDeleteRecord into the edit
        ' form's constructor.
        Return New FrmCALTETIXDeviceMain(New FrmGenericEditMain.Callback(AddressOf CallBack), Me.DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim actionGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.CALTETIXDevice)
        actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.CALTETIXSetType, "Dropdown Management")
        Return actionGroup
    End Function
End Class
