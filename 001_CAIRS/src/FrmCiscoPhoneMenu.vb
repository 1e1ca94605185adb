' Defines the Cisco phone list menu. Settings supplies the banner, caption, add/delete icons and
' the view names, and CreateNewEditForm opens FrmCiscoPhoneMain to edit records. SetViews
' registers each view under a ViewKeys name, and DoViewGrouping maps that name to the list query
' passed to InitForm, falling back to the plain list. RelatedActions groups the sync action with
' the phone action under the caption Sync.
Option Explicit On
Option Strict On

Imports Unique.Utilities
Imports Unique.CAIRS.Common

Public Class FrmCiscoPhoneMenu
    Inherits CAIRSMenuTreeForm

    ''' <summary>
    ''' v_ConnectivityView and v_AccountingView are used both in the view list built by Settings and
    ''' in SetViews.
    ''' </summary>
    Const v_ConnectivityView As String = "Connectivity View"
    Const v_AccountingView As String = "Accounting View"
    Const v_EquipmentServiceView As String = "Equipment/Service View"

    ''' <summary>
    ''' Member names become view keys through ToString, so renaming a member changes the key matched
    ''' in DoViewGrouping; simple has no case there and lands in the default list.
    ''' </summary>
    Public Enum ViewKeys
        simple
        accounting
        connectivity
        equipmentServices
    End Enum

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)
        InitializeComponent()
    End Sub

    Public Overloads Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim helper As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.CiscoPhone())
        With helper
            .BannerImage = My.Resources.Images.Set_Device_24
            .Caption = "Cisco Phone"
            Dim images As New ImageList
            images.TransparentColor = Color.Transparent
            images.Images.Add("add", My.Resources.Images.Set_Device_add_16)
            images.Images.Add("delete", My.Resources.Images.Set_Device_delete_16)


            .ImageList = images

            ' Image indexes follow the Add order above: add is 0 and delete is 1.
            .ActionItems.InsertBegin.ImageIndex = 0
            .ActionItems.Delete.ImageIndex = 1

            .ViewList.Add(v_ConnectivityView)
            .ViewList.Add(v_AccountingView)
            .ViewList.Add(v_EquipmentServiceView)

            Return helper
        End With
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The delete delegate lets the edit form remove records through this menu's
        ' ExecuteDeleteRecord.
        Return New FrmCiscoPhoneMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim group As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.CiscoPhone())
        With group
            .AddActionClass(New Unique.CAIRS.Common.Actions.CiscoSync(), "Sync")
            Return group
        End With
    End Function

    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        ' With testOnly set, the method only reports that views are supported and registers none.
        If testOnly Then Return True
        SetView(ViewKeys.accounting.ToString(), v_AccountingView)
        SetView(ViewKeys.connectivity.ToString(), v_ConnectivityView)
        SetView(ViewKeys.equipmentServices.ToString(), "Equipment and Services View")

        Return True
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case ViewKeys.accounting.ToString()
                InitForm("CiscoPhone.LIST.AccountingView")
            Case ViewKeys.connectivity.ToString()
                InitForm("CiscoPhone.LIST.ConnectivityView")
            Case ViewKeys.equipmentServices.ToString()
                InitForm("CiscoPhone.LIST.EquipmentServiceView")
            Case Else
                InitForm("CiscoPhone.LIST")
        End Select
    End Sub

    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.CiscoPhone()
        End Get
    End Property

End Class
