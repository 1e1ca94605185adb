' Configures the equipment and service by category report menu on a summary tree form, with views
' grouped by billing account, work center, labor group, physical environment and a custom group-by
' view. Records cannot be opened from it, aggregate sorting is allowed and the basic view is left
' out.
Imports Unique.CAIRS.Common.Display.Keys.Report.WorkOrderEquipmentServiceCategory
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Actions.ReportAction
Imports Unique.Utilities.Menu
Imports Unique.CoreBase.ActionBase

Public Class FrmWorkOrderReportEquipmentByCategoryMenu
    Inherits CAIRSMenuSummaryTreeForm

    ''' <summary>
    ''' Created on first use by FormAction and then shared by every instance, since Settings is
    ''' shared and runs before the base constructor.
    ''' </summary>
    Private Shared m_action As WorkOrderEquipmentServiceCategoryReport

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)

        'This call is required by the Windows Form Designer.
      InitializeComponent()


    End Sub

#Region " Windows Form Designer generated code "

   Private Shared ReadOnly Property FormAction() As WorkOrderEquipmentServiceCategoryReport
      Get

         If m_action Is Nothing Then m_action = New WorkOrderEquipmentServiceCategoryReport
         Return m_action
      End Get
   End Property

   Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper

      Dim MenuText As New CAIRSMenuListForm.MenuListHelper(FormAction)

      MenuText.BannerImage = My.Resources.Images.E_S_24
      MenuText.Caption = "Equipment and Service By Category"
      ' An empty image list with a transparent key colour is handed to the menu helper.
      Dim il As New ImageList
      il.TransparentColor = System.Drawing.Color.Transparent
    
      MenuText.ImageList = il

      ' Each field key becomes a view name; the last entry is the default custom group-by view,
      ' which HasCustomGroupByView enables.
      MenuText.ViewList.Add(Unique.CAIRS.Common.Schema.BillingAccount.Fields.GUID.ToString)
      MenuText.ViewList.Add(Unique.CAIRS.Common.Schema.OrgData.Fields.WorkCenter_GUID.ToString)
      MenuText.ViewList.Add(Unique.CAIRS.Common.Schema.OrgData.Fields.LaborGroup_GUID.ToString)
      MenuText.ViewList.Add(Unique.CAIRS.Common.Schema.Site.Fields.PhysicalEnvironment_GUID.ToString)
      MenuText.ViewList.Add(mc_DefaultCustomGroupByViewName)

      Return MenuText

   End Function


    ''' <summary>
    ''' Opening the selected record is replaced by a message.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord()

        DisplayMessage.Show("The work order/trouble cannot be opened from this location.")

    End Sub

    Protected Overrides ReadOnly Property HasCustomGroupByView() As Boolean
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Left empty so nothing runs here after tree data loads.
    ''' </summary>
    Protected Overrides Sub AfterTreeDataLoaded()

    End Sub

    Public Overrides ReadOnly Property AllowAggregateSort() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        ' The security group is built on a fresh report action rather than the shared one from
        ' FormAction.
        Dim a As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.WorkOrderEquipmentServiceCategoryReport)

        Return a
    End Function
       
    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property


#End Region

End Class
