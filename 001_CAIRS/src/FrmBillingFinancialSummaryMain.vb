' Main edit window for a UF summary project: it builds a ribbon of custom tools, routes their
' clicks, and coordinates a details subform with a site-association list that is created only when
' first needed. The details subform holds the project name and the bill date range, and the site
' list supplies a DataTable of site associations. Running the project hands that table to the
' details subform. The XML export sends the range, name and table through WinController to fetch
' financial summary rows, maps each row into an export table and passes it to ExportManager.
' Saving writes the details first and then the site list, stopping at the first failure.
Imports System.Speech
Imports System.ComponentModel
Imports GN.WorkflowFramework.WinForms
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Unique
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Helpers
Imports CAIRS.ControlUtilities
Imports CAIRS.WinServices
Imports CAIRS.UICore
Imports Unique.CAIRS.Common.ExportBase
Imports CAIRS.ControlUtilities.ProgressManager
Imports CAIRS.ControlUtilities.Export
Imports Microsoft.SqlServer.MessageBox
Imports UFSummaryProject = Unique.CAIRS.Common.Actions.UFSummaryProject


Public Class FrmBillingFinancialSummaryMain
    Inherits FrmGenericEditMain

#Region "Declarations"
    Private m_accountType As Schema.BillingAccount.Account_Type
    Private Shared m_actions As UFSummaryProject
    ''' <summary>
    ''' Nothing until ShowSites or SiteAssocDataTable creates it, then reused; SaveAll and
    ''' SelectAllSites skip their site-list work while it is Nothing.
    ''' </summary>
    Private m_frmSiteList As FrmGenericSiteListAssoc
    ''' <summary>
    ''' Ribbon tool keys: GetSettings registers tools under these values and ManageCustomActions
    ''' matches clicked keys against them, so the two must stay in step.
    ''' </summary>
    Private Class CustomKeys
        Public Const GeneralSettings As String = "GeneralSettings"
        Public Const ViewSites As String = "ViewSites"
        Public Const SelectAllSite As String = "SelectAllSite"
        Public Const UnselectAllSite As String = "UnselectAllSite"
        Public Const ToolRunProject As String = "ToolRollback"
        Public Const ToolXMLExport As String = "ToolXMLExport"
        Public Const ToolGroup As String = "ToolGroup"
        Public Const Show As String = "Show"
    End Class
#End Region

#Region "Constructors"
    ''' <summary>
    ''' The base receives its own UFSummaryProject action set and the ribbon that GetSettings builds
    ''' for the given display option.
    ''' </summary>
    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New UFSummaryProject(), GetSettings(displayOption), deleteFunction)
        m_actions = New UFSummaryProject

        InitializeComponent()
    End Sub

    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal p_subscriberGUID As Guid)
        MyBase.New(p_callBack, New UFSummaryProject(), GetSettings(displayOption), deleteFunction)

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Builds two ribbon groups. "Show" holds the General Settings state button and a Sites popup
    ''' with select-all and unselect-all entries, and "Tools" holds Run Project and Export XML; each
    ''' group's tools are added between BeginNewGroup and FinishNewGroup. It is Shared because it is
    ''' evaluated inside the MyBase.New call, before any instance member can be used.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim toolSettings As New ControlUtilities.UltraToolbar.ToolHelper("UF Summary Project", displayOption)
        toolSettings.HideDefaultSaveAndNewAction = True
        toolSettings.BeginNewGroup()
        toolSettings.AddStateButtonTool(
            CustomKeys.GeneralSettings,
            "General Settings",
            My.Resources.Images.billing_32,
            Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        ' The segmented state button style makes the Sites button clickable apart from its
        ' drop-down, and that click arrives in ManageCustomActions as ViewSites.
        Dim pmt As PopupMenuTool = toolSettings.AddPopupMenuTool(
            CustomKeys.ViewSites,
                                    "Sites",
                                    My.Resources.Images.Sites_32,
                                    Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing,
                                    Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)

        toolSettings.AddToolToPopupMenu(pmt, CustomKeys.SelectAllSite, "Select All Sites", My.Resources.Images.Select_All_Sites, Nothing)
        toolSettings.AddToolToPopupMenu(pmt, CustomKeys.UnselectAllSite, "Unselect All Sites", My.Resources.Images.Unselect_All_Sites, Nothing)
        toolSettings.FinishNewGroup(CustomKeys.Show, CustomKeys.Show, False)

        toolSettings.BeginNewGroup()
        toolSettings.AddButtonTool(
            CustomKeys.ToolRunProject,
                                "Run Project",
                                My.Resources.Images.Accounts_Delete_32,
                                Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        toolSettings.AddButtonTool(
            CustomKeys.ToolXMLExport,
                             "Export XML",
                             My.Resources.Images.Export_Setting_32,
                             Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)

        toolSettings.FinishNewGroup(CustomKeys.ToolGroup, "Tools", False)
        Return toolSettings
    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Typed view of the base's m_frmDetails, which holds the FrmBillingFinancialSummaryDetail
    ''' built by CreateDetailsForm; through it this form reaches the date range, project name and
    ''' RunProject.
    ''' </summary>
    Private Shadows ReadOnly Property FrmDetails As FrmBillingFinancialSummaryDetail
        Get
            Return m_frmDetails
        End Get
    End Property
#End Region


#Region "Overrides/Implements"
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' The delete routine from the constructor is passed on to the details subform.
        Return New FrmBillingFinancialSummaryDetail(Me.m_deleteFunction)
    End Function

    ''' <summary>
    ''' Saves all components of the form
    ''' </summary>
    ''' <param name="closeAfterSave">True to close the form after save completes</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        ' Details are saved only when they have changes; a failed save sets doesSaveChangesPrompt
        ' and returns before the site list is touched.
        If m_frmDetails.HasChanges Then
            If Not m_frmDetails.SaveDetails(True, True) Then
                Me.doesSaveChangesPrompt = True
                Return False
            End If
        End If
        ' The site list exists only if Sites was opened or its table was requested, so otherwise
        ' there are no associations to save.
        If Not Me.m_frmSiteList Is Nothing Then
            If Not Me.m_frmSiteList.TreeController.SaveData Then
                Return False
            End If
        End If
        ' Reached only when every save that ran succeeded; closing happens after the callback.
        InitCallBack()
        If (closeAfterSave) Then Me.Close()
        Return True
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.GeneralSettings
                ShowDetailsFromRibbon()
            Case CustomKeys.ViewSites
                ShowSites()
            ' Select All and Unselect All call ShowSites first so the site list exists and is
            ' visible; without it SelectAllSites would return without doing anything.
            Case CustomKeys.SelectAllSite
                ShowSites()
                SelectAllSites(True)
            Case CustomKeys.UnselectAllSite
                ShowSites()
                SelectAllSites(False)
            Case CustomKeys.ToolRunProject
                RunProject()
            Case CustomKeys.ToolXMLExport
                XMLExport()
            ' Keys not handled here go to the base.
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub
#End Region

#Region "Methods"
    Private Sub RunProject()
        ' Flags the details subform as changed before the run.
        Me.FrmDetails.amcSubFormDerived.HasChanges = True

        ' Rejects only a From date later than the To date, so equal dates pass as a one-day range.
        If Me.FrmDetails.FromDate > Me.FrmDetails.ToDate Then
            DisplayMessage.ShowMessage("Bill To Date Range From Date should be earilier than or equal to Bill To Date Range To Date.", MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        End If

        ' Creates and loads the site list if it was never opened, so a project can run without the
        ' Sites view being shown.
        Dim dtAssoc As DataTable = Me.SiteAssocDataTable()
        Me.FrmDetails.RunProject(dtAssoc)
    End Sub

    ''' <summary>
    ''' Returns the datatable containing the associations.
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Friend Function SiteAssocDataTable() As DataTable
        ' Same lazy creation as ShowSites, but without showing the form: the list is parented to
        ' this form and loaded for the current record's GUID.
        If Me.m_frmSiteList Is Nothing Then
            Me.m_frmSiteList = New FrmGenericSiteListAssoc(New UFSummaryProject())
            Me.m_frmSiteList.MdiParent = Me
            Me.m_frmSiteList.LoadData(Me.GuidFieldValue)
        End If
        ' Returns the first table of the tree controller's primary dataset, the same object the
        ' site list holds rather than a copy.
        Return Me.m_frmSiteList.TreeController.PrimaryDataSet.Tables(0)
    End Function

    Private Sub XMLExport()
        ' The same date-range check as RunProject, made before anything is sent to the server.
        If Me.FrmDetails.FromDate > Me.FrmDetails.ToDate Then
            DisplayMessage.ShowMessage("Bill To Date Range From Date should be earilier than or equal to Bill To Date Range To Date.", MsgBoxStyle.OkOnly, Nothing)
            Exit Sub
        End If

        ' Confirm the finanical summary data exists on the server.
        Dim state As New Unique.Utilities.ModelState("UFSummaryProject.LIST.GetTableFinancialSummaryInTheRange")
        state.HashTable("FromDate") = Me.FrmDetails.FromDate
        state.HashTable("ToDate") = Me.FrmDetails.ToDate
        state.HashTable("Name") = Me.FrmDetails.ProjectName
        state.HashTable("DataTable") = Me.SiteAssocDataTable()

        ' The action fills the same HashTable, so the result is read back from its "DataSet" entry
        ' right after the transfer.
        WinController.TransferControl(state)
        Dim dsMain As DataSet = state.HashTable("DataSet")
        ' An empty or missing first table shows a message instead of starting the export.
        If Not dsMain.Tables(0) Is Nothing AndAlso dsMain.Tables(0).Rows.Count > 0 Then
            ExportXMLFinancialSummary(dsMain)
        Else
            DisplayMessage.ShowMessage("No records to export in the date range.", MsgBoxStyle.OkOnly, Nothing)
        End If
    End Sub

    Private Sub ExportXMLFinancialSummary(ByVal dsMain As DataSet)
        Try
            ' Cancel stops the export; Yes enforces the size limits and No lifts them.
            Dim dlgRestrictFieldSize As DialogResult = DisplayMessage.Show("Enforce restricted field size limits?", "Field size limit", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If dlgRestrictFieldSize = Windows.Forms.DialogResult.Cancel Then Return

            Dim isFieldSizeRestricted As Boolean = dlgRestrictFieldSize = Windows.Forms.DialogResult.Yes
            Dim displayList As New Unique.CAIRS.Common.Display.Keys.BillingCombinedFinancialSummary.DisplayList

            Dim billSchema As Schema.View.UFBaseSummary = displayList.SchemaRef
            Dim billTable As DataTable = dsMain.Tables(0)
            ' The helper reads its fields from whichever row is set as CurrentRow, so the loop
            ' points it at each source row in turn.
            Dim billHelper As New Unique.CAIRS.Common.Helpers.SystemFinancialSummary(billTable)

            Dim subHelper As New Unique.CAIRS.Common.Helpers.Billing.ExportFinancialSummary
            'Create Schema for Project Export
            If Not isFieldSizeRestricted Then
                ' When the limits are not enforced, the helper's table is replaced by one
                ' generated from the export schema before any rows are added.
                subHelper.Table = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(subHelper.SchemaRef, True, False)
            End If
            'Load propery datatable stucture
            For Each dtRow As DataRow In billTable.Rows
                'Sets the current rows data
                billHelper.CurrentRow = dtRow
                'Adds a new row to the export table
                subHelper.NewRow()
                subHelper.CX = billHelper.SiteCode
                subHelper.JOBORD = billHelper.AccountNumber
                subHelper.EXT = billHelper.OrgAbbreviation
                subHelper.TS = billHelper.TypeOfServiceID
                subHelper.AMT = billHelper.Charge
                subHelper.DATEValue = billHelper.BillToDate
                ' Keeps the last two characters of the fiscal year; a value shorter than two
                ' characters is kept whole.
                subHelper.FY = Microsoft.VisualBasic.Right(billHelper.FiscalYear, 2)
                subHelper.DESC = billHelper.GetExportDescription
                subHelper.M_F_C = billHelper.MissionFundedCost
                subHelper.INV_NUM = billHelper.InvoiceNumber
                subHelper.FT = billHelper.FundingType
                'Adds the current row to the helper table
                subHelper.AddCurrentRow()
            Next

            ' Marks the built rows as unchanged before they are exported.
            subHelper.Table.AcceptChanges()

            ' Wraps the finished table with its title and the local currency symbol.
            Dim exportData As New Unique.CAIRS.Common.ExportBase.DatasetExportObject(
                subHelper.Table,
                "Financial Summary", _
                CoreSettingsManager.GetLocalCurrencySymbol())

            Dim exporter As New ExportManager("Financial Summary", UniqueExportBase.ExportOption.Standard)
            Dim exportList As New List(Of ExportableBaseObject)
            exportList.Add(exportData)

            exporter.ExportToXML(exportList, Nothing)
        Catch ex As Exception
            ' Any failure in the prompt, the row mapping or the export is shown in an error form
            ' instead of reaching the caller.
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Sub ShowSites()
        If Me.m_frmSiteList Is Nothing Then
            Me.m_frmSiteList = New FrmGenericSiteListAssoc(New UFSummaryProject())
            Me.m_frmSiteList.MdiParent = Me
            Me.m_frmSiteList.LoadData(Me.GuidFieldValue)
        End If
        ' Shows the site list inside this form, whether it was just created or already open.
        ShowSubForm(m_frmSiteList)
    End Sub

    Private Sub SelectAllSites(ByVal selectAll As Boolean)
        ' Returns without action if the site list was never created; ManageCustomActions creates
        ' it through ShowSites before calling here.
        If Me.m_frmSiteList Is Nothing Then Exit Sub

        If selectAll Then
            Me.m_frmSiteList.SelectAllSites()
        Else
            Me.m_frmSiteList.UnselectAllSites()
        End If
    End Sub
#End Region
End Class
