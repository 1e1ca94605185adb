Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema.View.MissingUnbilledCallRecordAccounts
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.SysSettings


''' <summary>
''' Menu listing rejected call records and calls billed to default accounts. DoViewGrouping maps
''' each view to its own list query.
''' </summary>
Public Class FrmMissingUnbilledCallRecordAccountsMenu
    Inherits CAIRSMenuTreeForm

#Region "Class Constants"
    ''' <summary>
    ''' These captions also serve as view keys. DoViewGrouping compares the selected caption against
    ''' them, so editing the text also changes which view matches.
    ''' </summary>
    Public Const mc_ViewRejectedCalls As String = "Rejected Calls"
    Public Const mc_ViewUnbilledCallsWithDefaultAccount As String = "Unbilled Calls with Default Account"
    Public Const mc_ViewBilledCallsWithDefaultAccount As String = "Billed Calls with Default Account"
    Public Const mc_ViewClassicBilledCallsWithDefaultAccount As String = "Billed Calls with Default Account (Classic)"
    Public Const mc_ViewDynamicBillingBilledCallsSummary As String = "Billed Calls with Default Account (Dynamic)"

#End Region

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Gets the default settings for this form
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim p As New CAIRSMenuListForm.MenuListHelper(New Common.Actions.ActiveCalls())

        p.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("ActiveCalls.LIST.MissingUnbilledCallRecordAccounts", -1, Nothing)

        p.BannerImage = My.Resources.Images.Missing_Extension_24

        p.Caption = mc_ViewRejectedCalls
        p.ShowAllViews = True
        p.IncludeSimpleView = False

        p.ViewList.Add(mc_ViewRejectedCalls)
        p.ViewList.Add(mc_ViewUnbilledCallsWithDefaultAccount)

        ' If both dynamic and classic billing menus are on, the two billed views are listed
        ' separately. Otherwise one combined caption is listed, and DoViewGrouping picks its query
        ' when the view is chosen.
        Dim billingSystem As New SysSettings.ValueHelper.OfficialBillingSystem()
        If billingSystem.ShowDynamicMenus() AndAlso billingSystem.ShowClassicMenus() Then
            p.ViewList.Add(mc_ViewClassicBilledCallsWithDefaultAccount)
            p.ViewList.Add(mc_ViewDynamicBillingBilledCallsSummary)
        Else
            p.ViewList.Add(mc_ViewBilledCallsWithDefaultAccount)
        End If

        Return p
    End Function

#Region "  View Group handlers  "

    ''' <summary>
    ''' Handles grouping of data in the report.
    ''' </summary>
    ''' <param name="columnName"></param>
    ''' <remarks>
    ''' columnName will be the caption that was given to the selected View/ComboboxItem. This 
    ''' event is triggered via the mp_Form.ViewChanged event.
    ''' </remarks>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)

        Select Case columnName

            Case mc_ViewRejectedCalls
                Me.InitForm()

            Case mc_ViewUnbilledCallsWithDefaultAccount
                Me.InitForm("ActiveCalls.LIST.UnbilledByDefaultAccountSummary") 'unbilled calls set to default account

            Case mc_ViewClassicBilledCallsWithDefaultAccount
                Me.InitForm("ActiveCalls.LIST.BilledByDefaultAccountSummary") 'billed calls set to default account

            Case mc_ViewDynamicBillingBilledCallsSummary
                Me.InitForm("ActiveCalls.LIST.DynamicBillingBilledCallsSummary") 'billed calls set to default account

            ' This caption is only listed when the dynamic and classic menus are not both on. It
            ' uses the dynamic query when dynamic menus are shown, and the classic query
            ' otherwise.
            Case mc_ViewBilledCallsWithDefaultAccount
                Dim billingSystem As New SysSettings.ValueHelper.OfficialBillingSystem()
                If billingSystem.ShowDynamicMenus() Then
                    Me.InitForm("ActiveCalls.LIST.DynamicBillingBilledCallsSummary") 'billed calls set to default account
                Else
                    Me.InitForm("ActiveCalls.LIST.BilledByDefaultAccountSummary") 'billed calls set to default account
                End If

            Case Else
                MyBase.DoViewGrouping(columnName)

        End Select

    End Sub

#End Region

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' Column keys come from the schema through Fn, so they follow the schema's field names.
        Dim Schema As New Common.Schema.View.MissingUnbilledCallRecordAccounts()
        Dim maxCallRecordID As String = Schema.Fn(Fields.Extension)
        Dim siteGUID As String = Schema.Fn(Fields.SiteGUID)
        Dim yearMonth As String = Schema.Fn(Fields.Year_Month)
        ' The value passed on as the extension is read from the MaxCallRecordID column.
        Dim extension As String = row.Cells(maxCallRecordID).Value.ToString()

        ' ObjectToGuid turns the raw cell value into the site GUID.
        Dim siteId As Guid = GuidHelper.ObjectToGuid(row.Cells(siteGUID).Value)
        Dim monthYear As String = row.Cells(yearMonth).Value.ToString()


        Dim frm As New FrmMissingUnbilledCallRecordAccountMain
        ' Records opened from this menu always pass False for importedCallsOnly.
        frm.ShowForm(extension, siteId, monthYear, False)

    End Sub

    ''' <summary>
    '''     For the parent form that contains the editbox for information relating to this form
    '''                     (Passed to the form sent to the editbox)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        ' Each added action class shows in the edit box under the caption given here.
        Dim actionSecurityGroup As New Common.Actions.ActionSecurityGroup(New Common.Actions.ActiveCalls())
        actionSecurityGroup.AddActionClass(New Common.Actions.BilledAssignmentAccount, "Accounting Entries")
        actionSecurityGroup.AddActionClass(New Common.Actions.ConfiguredItemByAccount(), "Extension Information")

        Return actionSecurityGroup
    End Function


    ''' <summary>
    ''' Gets the helper to use for creating a new report.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function NewRecordManager() As CAIRSMenuActionHelper
        Return New CAIRSMenuActionHelper()
    End Function

    ''' <summary>
    ''' Settings also sets IncludeSimpleView to False, so this menu offers no basic or simple view.
    ''' </summary>
    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property

End Class
