' Defines the AS5300 phone menu list, with its banner, caption, action icons and three named
' views, and the edit form it opens for a record. GetSettings runs as a constructor argument.
' SetViews registers the views under ViewKeys names, and DoViewGrouping maps the chosen name to a
' named list query passed to InitForm, falling back to the plain list. RelatedActions groups the
' TDM-to-VoIP conversion action with this record type.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema.View

Partial Public Class FrmAS5300Menu
    Inherits CAIRSMenuTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings, e)

        InitializeComponent()
    End Sub

#Region "Support Classes - Settings"

    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim p As New CAIRSMenuListForm.MenuListHelper(New AS5300Phone)
        p.BannerImage = My.Resources.Images.Set_Device_24
        p.Caption = "AS5300 Phone"

        Dim imgList As New ImageList
        imgList.TransparentColor = System.Drawing.Color.Transparent
        imgList.Images.Add("add", My.Resources.Images.Set_Device_add_16)
        imgList.Images.Add("delete", My.Resources.Images.Set_Device_delete_16)
        p.ImageList = imgList

        ' Indices follow the order the images were added: 0 is "add", 1 is "delete".
        p.ActionItems.InsertBegin.ImageIndex = 0
        p.ActionItems.Delete.ImageIndex = 1

        p.ViewList.Add(v_ConnectivityView)
        p.ViewList.Add(v_AccountingView)
        p.ViewList.Add(v_EquipmentServiceView)

        Return p
    End Function

#End Region

#Region "Form Management Functions"

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The menu's delete handler is passed through so the edit form can delete records, and
        ' DisplayOptionForForm reaches FrmAS5300Main.GetSettings.
        Return New FrmAS5300Main(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function
#End Region

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim p As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New AS5300Phone)

        p.AddActionClass(New TdmToVoipConversion, "Assocation Set for New")
        Return p
    End Function

#Region "Shared Views - Simple and Accounting"

    Private Const v_ConnectivityView As String = "Connectivity View"
    Private Const v_AccountingView As String = "Accounting View"
    Private Const v_EquipmentServiceView As String = "Equipment/Service View"

    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        ' With testOnly set, it reports True without registering any view.
        If testOnly Then
            Return True
        Else

            SetView(ViewKeys.accounting.ToString, v_AccountingView)
            SetView(ViewKeys.connectivity.ToString, v_ConnectivityView)
            SetView(ViewKeys.equipmentServices.ToString, "Equipment and Services View")
            Return True
        End If
    End Function

    ''' <summary>
    ''' For example, ViewKeys.accounting.ToString gives "accounting", which loads
    ''' "AS5300Phone.LIST.AccountingView". Any other name, including "simple", loads the plain
    ''' "AS5300Phone.LIST".
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case ViewKeys.accounting.ToString
                InitForm("AS5300Phone.LIST.AccountingView")
            Case ViewKeys.connectivity.ToString
                InitForm("AS5300Phone.LIST.ConnectivityView")
            Case ViewKeys.equipmentServices.ToString
                InitForm("AS5300Phone.LIST.EquipmentServiceView")
            Case Else
                InitForm("AS5300Phone.LIST")
        End Select
    End Sub

    ''' <summary>
    ''' simple has no SetView entry; it is served by the Else branch of DoViewGrouping.
    ''' </summary>
    Public Enum ViewKeys As Integer
        simple = 0
        accounting = 1
        connectivity = 2
        equipmentServices = 3
    End Enum

#End Region

End Class
