' Shows a modal list of custom report templates of one report type and lets the user pick one.
' ShowDialog stores the type, starts an asynchronous grid load filtered on that type, then shows
' the form. When the load finishes the search box is tied to the tree controller; if it fails the
' search box is detached and the grid shows the error. Build Report copies the active row's GUID
' into TemplateGUID and closes with OK, so callers read TemplateGUID only after an OK result.
Imports Unique.Cairs

Public Class FrmCustomReportSelectionDialog

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        Me.Icon = CAIRS.UI.Utilities.IconHelper.GetIcon(My.Resources.Images.Report_Template_16)

    End Sub

    ''' <summary>
    ''' ReportType must be set before BeginLoadData, because the filter built there reads it. The
    ''' load runs asynchronously, so the form may appear before its rows arrive.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal p_reportType As Common.Schema.CustomReportTemplateMain.SystemID, ByVal ownerForm As System.Windows.Forms.Form) As System.Windows.Forms.DialogResult
        'set report type
        Me.ReportType = p_reportType

        'load data
        Me.BeginLoadData()

        'show dialog
        Return Me.ShowDialog(ownerForm)
    End Function

#Region " Load Data "

    Private ReadOnly Property TemplateActions() As Common.Actions.CustomReportTemplate
        Get
            Return Core.Business.CustomReport.Base.Action.Manager.TemplateActions
        End Get
    End Property

    Private Function GetActionSetForTemplates() As ControlUtilities.Generic.UniqueActionSet
        Dim uas As New ControlUtilities.Generic.UniqueActionSet(TemplateActions.ListKey, Nothing, Nothing, Nothing, Nothing, Nothing)
        uas.CustomCaption = "Report Templates"
        Return uas
    End Function

    Private m_templateGUID As System.Guid
    ''' <summary>
    ''' Only GetReportTemplate sets this, so a cancelled dialog leaves the value unchanged.
    ''' </summary>
    Public Property TemplateGUID() As System.Guid
        Get
            Return m_templateGUID
        End Get

        Private Set(ByVal value As System.Guid)
            m_templateGUID = value
        End Set
    End Property

    Private ReadOnly Property SchTemplate() As Common.Schema.CustomReportTemplateMain
        Get
            Return Core.Business.CustomReport.Base.Action.Manager.TemplateActions.DisplayList.SchemaRef
        End Get
    End Property

    ''' <summary>
    ''' Detaching the search box and disposing the old controller first lets the same form be shown
    ''' again without a stale association or a second live controller.
    ''' </summary>
    Private Sub BeginLoadData()
        'clear search controls
        ClearSearchAssociation()

        'dispose of existing tree controller
        Unique.Utilities.ObjectHelper.DisposeExistingObject(TreeController)

        'setup tree controller
        TreeController = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdTemplate.UltraGrid, GetActionSetForTemplates())

        'set toggle expanded on cell click to be true
        TreeController.SwapCelltoRow = True

        'get the search group
        Dim grp As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)

        ' Keeps only templates whose Type column equals ReportType, compared as a byte.
        grp.AddItemToSearch(New Unique.Utilities.Search.Item(SchTemplate.Fn(Common.Schema.CustomReportTemplateMain.Fields.Type), "=", Me.ReportType, DbType.Byte))

        'refresh data
        Dim modelList As New List(Of Unique.Utilities.UniqueModelStateItem)
        ' The filter group reaches the asynchronous load as a model state item under this key.
        modelList.Add(New Unique.Utilities.UniqueModelStateItem("SearchController_SearchGroup", grp))
        TreeController.LoadDataAsync(modelList)
    End Sub

    Private Sub btnBuildReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBuildReport.Click
        ' Setting DialogResult closes the modal form. With no row selected, a message is shown and
        ' the dialog stays open.
        If Me.GetReportTemplate Then
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
#End Region

    Private Function GetReportTemplate() As Boolean
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.grdTemplate.ActiveRow
        If Not row Is Nothing Then
            ' Reads the GUID column of the active row, not of checked or selected rows.
            Me.TemplateGUID = Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells(SchTemplate.Fn(Common.Schema.CustomReportTemplateMain.Fields.GUID)).Value)
            Return True
        Else
            DisplayMessage.Show("Please select a report template.", "Report Template not Selected", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
    End Function

    Private m_reportType As Common.Schema.CustomReportTemplateMain.SystemID
    Private Property ReportType() As Common.Schema.CustomReportTemplateMain.SystemID
        Get
            Return m_reportType
        End Get
        Set(ByVal value As Common.Schema.CustomReportTemplateMain.SystemID)
            m_reportType = value
        End Set
    End Property

#Region " Tree Data Controls "

    Private WithEvents m_treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private Property TreeController() As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
        Get
            Return m_treeController
        End Get
        Set(ByVal value As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController)
            m_treeController = value
        End Set
    End Property

    ''' <summary>
    ''' The search box is attached only once rows have loaded, so it works on the current data.
    ''' </summary>
    Private Sub m_treeController_DataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeController.DataLoaded
        Me.InitSearchAssociation()
    End Sub

    ''' <summary>
    ''' Marking the error handled and giving it to the grid shows the failure in place of the rows.
    ''' </summary>
    Private Sub m_treeController_LoadDataFailed(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.ErrorEventArgs) Handles m_treeController.LoadDataFailed
        Me.ClearSearchAssociation()

        'error is logged by the tree controller internally
        e.Handled = True

        'set load exception
        Me.grdTemplate.LoadException = e.Exception
    End Sub

#End Region

#Region " Search Initialization "

    Private Sub InitSearchAssociation()
        Me.srchTemplates.InitControl(Me.TreeController, False)
    End Sub

    Private Sub ClearSearchAssociation()
        ' Casting Nothing to GridControl picks this overload, which detaches the search box from
        ' any grid.
        Me.srchTemplates.InitControl(CType(Nothing, GridControl), String.Empty, False, True)
    End Sub

#End Region

End Class
