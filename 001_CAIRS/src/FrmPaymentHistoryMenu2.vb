' Shows billing-account funding payments as a summary tree built on CAIRSMenuSummaryTreeForm. The
' shared Settings function builds the menu helper (list action, caption, banner and view list),
' and the public constructor hands it to the base form. When the base form's tree controller
' raises DataLoaded, the overridden AfterTreeDataLoaded formats the summary band and adds its
' totals row. Editing only shows a message, DeleteSupported is False, row-selection handling is
' emptied out, and the one menu action reloads the data.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common.Schema.View.BillingAccountFundingList
Imports Unique.CAIRS.Common.Schema.View

Public Class FrmPaymentHistoryMenu2
    Inherits CAIRSMenuSummaryTreeForm

    Const REFRESH_IMAGE_INDEX As Int32 = 1

    Const mc_SimpleView As String = "Simple View"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings is Shared because it runs inside the MyBase.New argument list, before any
        ' instance member can be used.
        MyBase.New(Settings, e)
        InitializeComponent()
    End Sub


    Private Sub New()
        MyBase.New(Nothing, Nothing)
        InitializeComponent()
    End Sub


    Public Shared Function Settings() As MenuListHelper
        Dim myList As New MenuListHelper(New Unique.CAIRS.Common.Actions.BillingAccountFunding)
        Dim pickList As New MenuListHelper.MenuActions.ActionItem("BillingAccountFunding.LIST.PaymentSummary", 0, Nothing)
        ' ActionItems.List is what the base form returns as ListActionForDetail, so this key also
        ' drives the detail band of summary views.
        myList.ActionItems.List = pickList
        myList.BannerImage = My.Resources.Images.Accounts_Configuration_24
        myList.Caption = "Payment History"
        ' Keep the simple view first. With IncludeSimpleView False, the base form loads
        ' ViewList(0) as the first view, and that first view then counts as a non-summary view.
        myList.ViewList.Add(mc_SimpleView)
        myList.ViewList.Add(Fields.Received_Date.ToString)
        myList.ViewList.Add(Fields.Fiscal_Year.ToString)
        myList.ViewList.Add(Fields.Program.ToString)
        myList.ViewList.Add(Fields.PayerCode.ToString)
        myList.ViewList.Add(Fields.Amount_Due.ToString)
        myList.ViewList.Add(Fields.PayerClass.ToString)
        myList.ViewList.Add(Fields.NumberOfPayments.ToString)
        myList.ViewList.Add(Fields.Net_Payment.ToString)
        myList.ViewList.Add(Fields.State.ToString)
        Return myList
    End Function

    ''' <summary>
    ''' Left empty so the base handling is skipped, including the base form's redirect of
    ''' summary-row selections to the no-rows case.
    ''' </summary>
    Protected Overrides Sub RowsSelectedEvent_HasSelectedRows(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs, ByVal selectedRows As Infragistics.Win.UltraWinGrid.SelectedRowsCollection)

    End Sub

    Protected Overrides Sub RowsSelectedEvent_NoRowsSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs)

    End Sub

    Public Overrides Function GetImageListForActionItems() As System.Windows.Forms.ImageList
        Return ImageList1
    End Function

    Public Overrides Sub SetDefaultActions()
        ' The action key must match the Case string in DoAction exactly, or the refresh never
        ' runs.
        SetAction("Refresh Payment History", True, REFRESH_IMAGE_INDEX, Nothing)

    End Sub

    Public Overrides Sub DoAction(ByVal actionKey As String)
        Select Case actionKey
            Case "Refresh Payment History"
                LoadData()
        End Select

    End Sub

    Protected Overrides Sub EditSelectedRecord()


        DisplayMessage.ShowMessage("This information is not editable.", MsgBoxStyle.Information, Nothing)
    End Sub

    ''' <summary>
    ''' Replaces the base version entirely without calling MyBase, so the base "TCount" summary on
    ''' Total_Records is never added here.
    ''' </summary>
    Protected Overrides Sub AfterTreeDataLoaded()

        Dim sPaymentFiscalYear As String = Fields.Fiscal_Year.ToString
        Dim sPaymentDollarAmountDue As String = BillingAccountFundingListSummary.Fields.Total_Amount_Due.ToString
        Dim sPaymentAmounttCollected As String = BillingAccountFundingListSummary.Fields.Total_Amount_Collected.ToString

        Dim sPaymentCount As String = BillingAccountFundingListSummary.Fields.Transactions.ToString




        ' An empty first band means no data has been loaded, and returning here also avoids
        ' indexing Bands(1) on an empty layout.
        If m_UltraGrid.DisplayLayout.Bands(0).Columns.Count = 0 Then
            Return
        End If


        Dim treeLineBand As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim summaryBand As Infragistics.Win.UltraWinGrid.UltraGridBand


        ' The simple view loads a single flat band. Every other view loads band 0 as the summary
        ' band and band 1 as the detail band.
        If m_lastViewLoaded = mc_SimpleView Then
            'simple view means there isn't a summary view.
            summaryBand = Nothing
            treeLineBand = m_UltraGrid.DisplayLayout.Bands(0)
        Else


            summaryBand = m_UltraGrid.DisplayLayout.Bands(0)
            treeLineBand = m_UltraGrid.DisplayLayout.Bands(1)
        End If

        If summaryBand Is Nothing Then
            Return
        End If

        'Set display Format
        'Grouping Summary Chart:
        'Control Group Summary:
        summaryBand.Columns(sPaymentFiscalYear).Format = "i"


        'display object with specific format
        summaryBand.Columns(sPaymentDollarAmountDue).Format = "c"
        summaryBand.Columns(sPaymentAmounttCollected).Format = "c"


        m_UltraGrid.DisplayLayout.Override.GroupBySummaryDisplayStyle = Infragistics.Win.UltraWinGrid.GroupBySummaryDisplayStyle.SummaryCells
        m_UltraGrid.DisplayLayout.Override.SummaryFooterCaptionVisible = Infragistics.Win.DefaultableBoolean.False
        summaryBand.SummaryFooterCaption = String.Empty

        ' Summaries are only added while the band has none, so reloading into the same band does
        ' not add the keys twice.
        If summaryBand.Summaries.Count = 0 Then


            'Add Totals
            summaryBand.Summaries.Add("TTotals", Infragistics.Win.UltraWinGrid.SummaryType.Sum, summaryBand.Columns(0), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)

            'Add Total Program
            summaryBand.Summaries.Add("TTrans", Infragistics.Win.UltraWinGrid.SummaryType.Sum, summaryBand.Columns(sPaymentCount), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)

            'Add Total Dollar Amount Due
            summaryBand.Summaries.Add("TAmtDue", Infragistics.Win.UltraWinGrid.SummaryType.Sum, summaryBand.Columns(sPaymentDollarAmountDue), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)

            'Add Total Dollar Amount Collected
            summaryBand.Summaries.Add("TAmtColl", Infragistics.Win.UltraWinGrid.SummaryType.Sum, summaryBand.Columns(sPaymentAmounttCollected), Infragistics.Win.UltraWinGrid.SummaryPosition.UseSummaryPositionColumn)

            'Set Display Format Caption for totals
            summaryBand.Summaries("TTotals").DisplayFormat = "Totals"
            summaryBand.Summaries("TTotals").Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True

            'Set Display Format - values for summary functions
            'Grouping Summary Chart:
            'Control Group Summary:
            summaryBand.Summaries("TTrans").DisplayFormat = "{0}"
            'display object with specific format
            summaryBand.Summaries("TAmtDue").DisplayFormat = "{0:c}"
            summaryBand.Summaries("TAmtColl").DisplayFormat = "{0:c}"

        End If


    End Sub


    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim asg As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.BillingAccountFunding)

        Return asg
    End Function


    Public Overrides Function NewRecordManager() As CAIRSMenuActionHelper
        Return New CAIRSMenuActionHelper
    End Function

    Protected Overrides ReadOnly Property UseCommonFormDisplayOptions() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Matching mc_SimpleView lets the base IsViewASummary treat this form's simple view as a
    ''' non-summary view. For example, on the first load m_lastViewLoaded becomes "Simple View",
    ''' IsViewASummary returns False, and the plain List action is used.
    ''' </summary>
    Protected Overrides ReadOnly Property SimpleListKey() As String
        Get
            Return mc_SimpleView
        End Get
    End Property
    Public Overrides ReadOnly Property IncludeSimpleView() As Boolean
        Get
            Return False
        End Get
    End Property

    Public Overrides ReadOnly Property DeleteSupported() As Boolean
        Get
            Return False
        End Get
    End Property
    ''' <summary>
    ''' When True, the base form sets AllowSort on the primary band while building the child bands
    ''' of a summary view.
    ''' </summary>
    Public Overrides ReadOnly Property AllowAggregateSort() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property

End Class
