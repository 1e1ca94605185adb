' Presents a modal picker of report templates for one system category and hands back the GUID of
' the row the user chose. ShowDialog stores the category, starts an asynchronous grid load and
' then blocks. The search it builds matches the category itself, plus one paired payer category
' for the two billing kinds. The search box is detached before each load and rebound only once the
' controller raises DataLoaded, so a failed load leaves it detached while the grid shows the
' error. Callers read TemplateGUID after an OK result.
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Schema
Imports System.Data
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.ClientFacade
Imports CAIRS.ControlUtilities.Generic

Public Class FrmAlternateReportSelectionDialog

    ''' <summary>
    ''' Created lazily by TemplateActions; only its ListKey is used, to name the list action for the
    ''' template grid.
    ''' </summary>
    Private m_actions As BillingReportConfiguration
    Private m_templateGUID As Guid
    ''' <summary>
    ''' Schema instance used only to resolve grid column names through Fn, for both the category
    ''' filter and the GUID cell lookup.
    ''' </summary>
    Private m_schTemplate As ReportConfigurationMain
    Private m_reportType As ReportConfigurationMain.SystemCategory

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_schTemplate = New ReportConfigurationMain
        Me.Icon = UI.Utilities.IconHelper.GetIcon(My.Resources.Images.Report_Template_16)
    End Sub

#Region "Properties"

    Public Overloads Function ShowDialog(ByVal p_reportType As ReportConfigurationMain.SystemCategory, ByVal ownerForm As Form) As DialogResult
        ' ReportType has to be set before BeginLoadData, because the search filter is built from
        ' it.
        Me.ReportType = p_reportType
        Me.BeginLoadData()
        Return MyBase.ShowDialog(ownerForm)
    End Function

    Private ReadOnly Property TemplateActions() As BillingReportConfiguration
        Get
            If m_actions Is Nothing Then m_actions = New BillingReportConfiguration
            Return m_actions
        End Get
    End Property

    Private Function GetActionSetForTemplates() As UniqueActionSet
        ' Only the list key is supplied; every other action slot is passed as Nothing.
        Dim p_actionSet As New UniqueActionSet(TemplateActions.ListKey, Nothing, Nothing, Nothing, Nothing, Nothing)
        p_actionSet.CustomCaption = "Report Templates"
        Return p_actionSet
    End Function

    Public Property TemplateGUID() As Guid
        Get
            Return m_templateGUID
        End Get
        Private Set(ByVal value As Guid)
            m_templateGUID = value
        End Set
    End Property

    Private ReadOnly Property SchTemplate() As ReportConfigurationMain
        Get
            Return m_schTemplate
        End Get
    End Property

#End Region

#Region "Methods"

    Private Sub BeginLoadData()
        ' The search control is detached first so it never points at the controller about to be
        ' disposed; InitSearchAssociation rebinds it when DataLoaded fires.
        Me.ClearSearchAssociation()
        ObjectHelper.DisposeExistingObject(Me.TreeController)
        Me.TreeController = New UniqueGridTreeController(Me.grdTemplate.UltraGrid, Me.GetActionSetForTemplates)
        Me.TreeController.SwapCelltoRow = True
        ' Items in this group are joined with Or, so each added item widens the match. For
        ' example, CallBilling yields rows whose System_Category equals CallBilling or
        ' AlternatePayer, PreCallBilling yields itself or TempPayer, and any other category
        ' matches only itself.
        Dim p_searchGroup As Search.Group = New Search.Group(Search.SearchOperator.Or)
        Dim p_field As String = SchTemplate.Fn(ReportConfigurationMain.Fields.System_Category, False)
        p_searchGroup.AddItemToSearch(New Search.Item(p_field, "=", ReportType, DbType.Byte, "", Search.SimpleSqlFunctionType.None))
        Select Case ReportType
            Case ReportConfigurationMain.SystemCategory.CallBilling
                p_searchGroup.AddItemToSearch(New Search.Item(p_field, "=", ReportConfigurationMain.SystemCategory.AlternatePayer, DbType.Byte, "", Search.SimpleSqlFunctionType.None))
            Case ReportConfigurationMain.SystemCategory.PreCallBilling
                p_searchGroup.AddItemToSearch(New Search.Item(p_field, "=", ReportConfigurationMain.SystemCategory.TempPayer, DbType.Byte, "", Search.SimpleSqlFunctionType.None))
        End Select
        Dim p_fields As List(Of UniqueModelStateItem) = New List(Of UniqueModelStateItem)
        ' The filter reaches the controller as a named model-state item; the load runs
        ' asynchronously, so results arrive through the DataLoaded or LoadDataFailed handlers
        ' rather than here.
        p_fields.Add(New UniqueModelStateItem("SearchController_SearchGroup", p_searchGroup, DbType.Object, False))
        Me.TreeController.LoadDataAsync(p_fields)
    End Sub

    Private Sub btnBuildReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuildReport.Click
        ' Setting DialogResult on a modal form closes it; when no row is active the dialog stays
        ' open after the message.
        If Me.GetReportTemplate Then Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Function GetReportTemplate() As Boolean
        Dim p_activeRow As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.grdTemplate.ActiveRow
        If Not p_activeRow Is Nothing Then
            ' The GUID comes from the active row's GUID column, so whichever row has focus is what
            ' the caller receives, regardless of any other selection.
            Me.TemplateGUID = GuidHelper.ObjectToGuid(p_activeRow.Cells(Me.SchTemplate.Fn(ReportConfigurationMain.Fields.GUID, False)).Value)
            Return True
        Else
            DisplayMessage.Show("Please select a report template.", "Report Template not Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
    End Function

    Private Property ReportType() As ReportConfigurationMain.SystemCategory
        Get
            Return m_reportType
        End Get
        Set(ByVal value As ReportConfigurationMain.SystemCategory)
            m_reportType = value
        End Set
    End Property

#Region "UniqueGridTreeController"

    Private WithEvents m_treeController As UniqueGridTreeController
    Private Property TreeController() As UniqueGridTreeController
        Get
            Return m_treeController
        End Get
        Set(ByVal value As UniqueGridTreeController)
            m_treeController = value
        End Set
    End Property

    Private Sub m_treeController_DataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeController.DataLoaded
        Me.InitSearchAssociation()
    End Sub

    Private Sub m_treeController_LoadDataFailed(ByVal sender As Object, ByVal e As UniqueGridTreeController.ErrorEventArgs) Handles m_treeController.LoadDataFailed
        Me.ClearSearchAssociation()
        ' The error is marked handled and given to the grid's LoadException for display, and the
        ' search control stays detached.
        e.Handled = True
        Me.grdTemplate.LoadException = e.Exception
    End Sub

#End Region

#Region "InitSearch"

    Private Sub InitSearchAssociation()
        Me.srchTemplates.InitControl(Me.TreeController, False)

    End Sub

    Private Sub ClearSearchAssociation()
        ' Passing Nothing as the grid unbinds the search control from any controller.
        Me.srchTemplates.InitControl(CType(Nothing, GridControl), "", False, True)
    End Sub

#End Region

#End Region

End Class
