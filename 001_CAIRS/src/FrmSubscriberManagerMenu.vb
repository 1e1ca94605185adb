' Shows the list and menu for TCO groups on top of CAIRSMenuTreeForm. Settings sets up the banner,
' the images, the insert and delete actions, an extra action group for unassigned TCO groups, and
' two extra views. DoViewGrouping maps each view name to the list action InitForm loads.
' CreateNewEditForm opens FrmSubscriberManagerMain for editing, and EditSelectedRecord first
' rejects summary rows and flags the VIP TCO group. RelatedActions lists the action classes
' grouped with TCOMain for security.
#Region " Namespaces "

Imports System.Windows.Forms
Imports Unique.CoreBase.ActionBase
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports UniqueCAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.MiscUtil

#End Region

Public Class FrmSubscriberManagerMenu : Inherits CAIRSMenuTreeForm

#Region " Keys "

    ''' <summary>
    ''' View names added to the view list in Settings; DoViewGrouping matches on these same strings.
    ''' </summary>
    Const mc_ViewDetailedList As String = "Detailed List"
    Const mc_ViewAssignedList As String = "Assigned List"

#End Region

#Region " Constructors "

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Private, so code outside the class cannot create the form without settings and event args.
    ''' </summary>
    Private Sub New()
        MyBase.new(Nothing, Nothing)
        InitializeComponent()

    End Sub

#End Region
 
#Region " Shared Functions "

    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim menuSettings As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.TCOMain)
        menuSettings.BannerImage = My.Resources.Images.Subscriber_Manager_24
        menuSettings.Caption = "Telephone Control Officer Group"

        Dim imageListForMenu As New ImageList
        imageListForMenu.TransparentColor = System.Drawing.Color.Transparent

        ' Images are added in order, so "add" gets index 0 and "delete" gets index 1. The
        ' ImageIndex values set below and in SetDefaultActions rely on that order.
        imageListForMenu.Images.Add("add", My.Resources.Images.Subscriber_Manager_Add_16)
        imageListForMenu.Images.Add("delete", My.Resources.Images.Subscriber_Manager_Delete_16)
        imageListForMenu.Images.Add("unassigned", My.Resources.Images.Subscriber_Manager_Edit_16)

        Dim actionClass As New ControlUtilities.Generic.UniqueActionSet("TCOMain.LIST.NonAssignedTCOs", Nothing, Nothing, Nothing, Nothing, Nothing)
        actionClass.CustomCaption = "Unassigned TCO Groups to Accounts / Orgs"
        actionClass.ImageForBanner = My.Resources.Images.Subscriber_Manager_Edit_16

        menuSettings.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(actionClass, 2))


        menuSettings.ImageList = imageListForMenu
        menuSettings.ActionItems.Insert.ImageIndex = 0
        menuSettings.ActionItems.Delete.ImageIndex = 1


        menuSettings.ShowAllViews = True

        menuSettings.ViewList.Add(mc_ViewDetailedList)
        menuSettings.ViewList.Add(mc_ViewAssignedList)

        Return menuSettings

    End Function

    Public Overrides Sub SetDefaultActions()
        ' The image indexes 0 and 1 point at the "add" and "delete" images in the image list built
        ' in Settings.
        Me.SetAction(Me.m_Settings.ActionItems.InsertBegin.Key, True, 0, "Add Telephone Control Officer Group")
        Me.SetAction(Me.m_Settings.ActionItems.Delete.Key, False, 1, "Delete Telephone Control Officer Group")

    End Sub


    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        Dim actionGroup As New ActionSecurityGroup(New Unique.CAIRS.Common.Actions.TCOMain)

        ' Subscribers is registered as a single select-key action. The other entries add whole
        ' action classes, and both layout classes share the caption "Form Layout".
        actionGroup.AddActionItemKey(New Subscribers, "Select Subscriber", Unique.DTO.Table.ActionSecurity.ActionTypes.SelectKey, Unique.DTO.Table.ActionSecurity.ActionInterfaceTypes.Basic_Actions)

        actionGroup.AddActionClass(New TCOAccountAssociation, "Direct Account Association")

        actionGroup.AddActionClass(New FormLayout, "Form Layout")
        actionGroup.AddActionClass(New FormSharedLayout, "Form Layout")


        Return actionGroup

    End Function

#End Region

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Passes this menu's callback and delete routine so the edit form can report back and
        ' delete through it. The three-argument constructor is used, so no default manager name is
        ' set.
        Return New FrmSubscriberManagerMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)

    End Function

    Protected Overrides Sub EditSelectedRecord()

        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.grdPickList.ActiveRow

        ' Summary views return rows without a GUID column, so they cannot be opened for editing.
        If Not row.Band.Columns.Exists("GUID") Then

            DisplayMessage.Show("This report is a summary and is not editable.")
            Exit Sub

        End If

        Try
            ' Runs the "TCOMain.LIST.GetVIP_TCO" list action through WinController.TransferControl
            ' and reads the resulting DataTable from the model. The first row's GUID is compared
            ' with the selected row's GUID. The message only informs the user: editing continues
            ' either way, and even a load error does not stop MyBase.EditSelectedRecord.
            Dim model As New Unique.Utilities.ModelState("TCOMain.LIST.GetVIP_TCO")
            Dim schemaObj As New Unique.CAIRS.Common.Schema.TCOMain

            Dim vipTCOGuid As Guid
            WinController.TransferControl(model)
            Dim dtMain As DataTable = CType(model.HashTable("DataTable"), DataTable)

            ' An empty result means no VIP group exists, so no message is shown.
            If dtMain.Rows.Count > 0 Then
                'Add Group
                vipTCOGuid = GuidHelper.ObjectToGuid(dtMain.Rows(0).Item(schemaObj.Fn(Unique.CAIRS.Common.Schema.TCOMain.Fields.GUID, False)))

                Dim rowGuid As Guid = SelectedGuidInRow(row)
                If rowGuid = vipTCOGuid Then
                    DisplayMessage.ShowMessage("This is a special TCO Group created specifically for assigning the Account & Organization for VIP Control Numbers", MsgBoxStyle.Information, Nothing)
                End If
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New ApplicationException("Unable to load VIP TCO information.", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

        MyBase.EditSelectedRecord()

    End Sub

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' "Simple List" loads the plain list; any unknown view name is passed to the base class.
        Select Case columnName

            Case "Simple List"
                InitForm("TCOMain.LIST")

            Case mc_ViewDetailedList
                InitForm("TCOMain.LIST.Details")

            Case mc_ViewAssignedList
                InitForm("TCOMain.LIST.Assigned")

            Case Else
                MyBase.DoViewGrouping(columnName)
        End Select
    End Sub

End Class
