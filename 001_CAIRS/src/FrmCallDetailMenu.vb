' Shows call detail records as a tree menu with unbilled, billed and all views, each bound to a
' VendorInvoice call detail list action. GetSettings gives the base form its starting list and
' caption. SetViews registers the view keys while the "Use Enhanced Customer Codes" setting is on,
' and DoViewGrouping turns the selected key into a list action, so both must use the same keys.
' Editing a selected row opens nothing, and no view is treated as a summary.
Imports Infragistics.Win.UltraWinTree

Public Class FrmCallDetailMenu
    Inherits CAIRSMenuSummaryTreeForm

    Private Const mc_ViewSimpleList As String = "Unbilled Call Details"

    Public Enum ViewKeys
        Unbilled
        Billed
        All
    End Enum


    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings(), e)
        InitializeComponent()

    End Sub


    Private Shared Function GetSettings() As MenuListHelper
        Dim dtoSettings As New MenuListHelper
        ' This is the same action as the unbilled case in DoViewGrouping, so the first load
        ' matches that view.
        dtoSettings.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("VendorInvoice.LIST.CallDetailUnbilled")
        dtoSettings.BannerImage = My.Resources.Images.Calls_16
        dtoSettings.Caption = "Call Detail"
        dtoSettings.ShowAllViews = True
        dtoSettings.IncludeSimpleView = False
        dtoSettings.ViewList.Add(mc_ViewSimpleList)

        Return dtoSettings
    End Function

    Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
        If Not Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            Return False
        End If

        If testOnly Then Return True   'Testing for the existence of views.  Everything passed thus far so OK.

        ' The unbilled view is keyed by its caption. The other views are keyed by enum names such
        ' as "Billed", and DoViewGrouping matches those names.
        SetView(mc_ViewSimpleList, mc_ViewSimpleList)
        SetView(ViewKeys.Billed.ToString, "Billed Call Details")
        SetView(ViewKeys.All.ToString, "All Call Details")

        Return True
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case ViewKeys.Billed.ToString
                InitForm("VendorInvoice.LIST.CallDetailBilled")
            Case ViewKeys.All.ToString
                InitForm("VendorInvoice.LIST.CallDetailAll")
            Case mc_ViewSimpleList
                InitForm("VendorInvoice.LIST.CallDetailUnbilled")
            ' Any other key goes to the base form, including "Unbilled" from ViewKeys.Unbilled,
            ' because that name is never registered as a key.
            Case Else
                MyBase.DoViewGrouping(columnName)
        End Select
    End Sub

    Protected Overrides Function CreateTreeController_DetermineListAction(ByVal listActionKey As String) As String
        Dim view As String = m_lastViewLoaded
        Return MyBase.CreateTreeController_DetermineListAction(listActionKey)
    End Function

    Public Overrides Function ViewGroupRelatedColumn(ByVal viewGroupName As String) As String
        Dim bogus As String = viewGroupName
        Return MyBase.ViewGroupRelatedColumn(viewGroupName)
    End Function

    Protected Overrides Function IsViewASummary(ByVal viewName As String) As Boolean
        Dim s As String = viewName
        Return False    'No summary needed
    End Function

    Protected Overrides Sub LoadTreeData_AddModelStateKeys(ByVal customSearch As System.Collections.Generic.List(Of Unique.Utilities.UniqueModelStateItem))
        MyBase.LoadTreeData_AddModelStateKeys(customSearch)
        ' IsViewASummary is fixed at False, so this returns after the base keys and the Cost and
        ' Foreign_Currency sums are never added.
        If Not IsViewASummary(m_lastViewLoaded) Then
            Exit Sub
        End If

        Dim summarySelect As String _
              = "SUM(" & Unique.CAIRS.Common.Schema.View.VendorImportCallDetailAll.Fields.Cost.ToString & ")" & " AS " & Unique.CAIRS.Common.Schema.View.VendorImportCallDetailAll.Fields.Cost.ToString _
              & "," _
              & "SUM(" & Unique.CAIRS.Common.Schema.View.VendorImportCallDetailAll.Fields.Foreign_Currency.ToString & ")" & " AS " & Unique.CAIRS.Common.Schema.View.VendorImportCallDetailAll.Fields.Foreign_Currency.ToString
        customSearch.Add(New Unique.Utilities.UniqueModelStateItem("Summary_SelectAddToAggregate", summarySelect))
    End Sub

    Protected Overrides ReadOnly Property HasCustomGroupByView As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The body is empty, so asking to edit the selected record opens no form from this menu.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord()
    End Sub


    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim secGroup As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.VendorInvoice)
        Return secGroup
    End Function

    Public Overrides ReadOnly Property IncludeBasicView As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.VendorInvoice
        End Get
    End Property
End Class
