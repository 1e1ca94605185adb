' Dialog for choosing a dynamic billing report template. ShowSelect starts an asynchronous grid
' load and then shows the form modally. When the tree controller finishes loading, the search box
' is bound to it. If loading fails, the exception is shown in the grid. Pressing Generate reads
' the GUID of the active row into TemplateGUID and closes with OK, so callers should read
' TemplateGUID only after an OK result. FormClosed destroys the controller.
Imports Unique.Utilities
Imports System.Windows.Forms
Imports System.Diagnostics.CodeAnalysis

Imports CAIRS.UI.Utilities
Public Class FrmSelectDynamicBillingReport


    <SuppressMessage("Microsoft.Globalization", "CA1303:Do not pass literals as localized parameters", MessageId:="CAIRS.UI.Utilities.IconHelper.GetIcon(System.Drawing.Icon)")> _
    Public Sub New()


        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        Me.Icon = IconHelper.GetIcon(My.Resources.Images.Report_Template_16)
    End Sub
    ''' <summary>
    ''' Loading starts before ShowDialog blocks, so rows can appear while the dialog is open.
    ''' </summary>
    Public Function ShowSelect(ByVal ownerForm As Form) As DialogResult
        BeginLoadData()
        Return Me.ShowDialog(ownerForm)
    End Function

#Region "Templates"
    ''' <summary>
    ''' Each access returns a new action object; only its ListKey is used here.
    ''' </summary>
    Private ReadOnly Property TemplateActions() As Unique.CAIRS.Common.Actions.DynamicBillingCustomReportMain
        Get
            Return New Unique.CAIRS.Common.Actions.DynamicBillingCustomReportMain()
        End Get
    End Property
    Private Function GetActionSetForTemplates() As ControlUtilities.Generic.UniqueActionSet
        ' Only the list key is supplied, and the remaining action set arguments are Nothing.
        Dim returnValue As New ControlUtilities.Generic.UniqueActionSet(TemplateActions.ListKey, Nothing, Nothing, Nothing, Nothing, Nothing)
        returnValue.CustomCaption = "Report Templates"
        Return returnValue
    End Function
    Private m_templateGUID As Guid
    ''' <summary>
    ''' The setter is private, so the value changes only when GetReportTemplate succeeds. Before
    ''' that it keeps Guid.Empty.
    ''' </summary>
    Public Property TemplateGUID() As Guid
        Get
            Return m_templateGUID
        End Get
        Private Set(ByVal value As Guid)
            m_templateGUID = value
        End Set
    End Property
    Private ReadOnly Property SchTemplate() As Unique.CAIRS.Common.Schema.DynamicBillingCustomReportMain
        Get
            Return New Unique.CAIRS.Common.Schema.DynamicBillingCustomReportMain
        End Get
    End Property
#End Region


    ''' <summary>
    ''' The search box is unbound before the old controller is disposed, so it never points at a
    ''' disposed controller. Repeated calls to ShowSelect therefore replace the controller rather
    ''' than stacking new ones.
    ''' </summary>
    Private Sub BeginLoadData()
        Me.ClearSearchAssociation()
        ObjectHelper.DisposeExistingObject(TreeController)


        TreeController = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdTemplate.UltraGrid, GetActionSetForTemplates())
        TreeController.SwapCelltoRow = True

        Dim modelState As New List(Of UniqueModelStateItem)

        ' Results arrive later through the DataLoaded or LoadDataFailed handlers, not as a return
        ' value.
        TreeController.LoadDataAsync(modelState)
    End Sub

    Private Sub btnGenerateExcelFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGenerateReport.Click
        ' Setting DialogResult on a modal form closes it. When no row is active, the dialog stays
        ' open after the message.
        If Me.GetReportTemplate Then

            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub btnGenerateTextFile_Click(ByVal sender As Object, ByVal e As EventArgs)
        If Me.GetReportTemplate Then

            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when a row is active. With no selection it shows a message and leaves
    ''' TemplateGUID unchanged.
    ''' </summary>
    Private Function GetReportTemplate() As Boolean

        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow = grdTemplate.ActiveRow
        If row IsNot Nothing Then
            'get stuff from file grid
            Me.TemplateGUID = GuidHelper.ObjectToGuid(row.Cells(SchTemplate.FN(Unique.CAIRS.Common.Schema.DynamicBillingCustomReportMain.Fields.GUID)).Value)

            Return True
        Else
            DisplayMessage.Show("Please select a report template.", "Report Template not Selected")
            Return False
        End If

    End Function
#Region "Tree Controller"
    ''' <summary>
    ''' WithEvents ties the Handles clauses to whichever controller is currently assigned, so a
    ''' replacement controller raises its events into the same handlers.
    ''' </summary>
    Private WithEvents m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private Property TreeController() As ControlUtilities.GridTreeController.UniqueGridTreeController
        Get
            Return Me.m_treeController
        End Get
        Set(ByVal value As ControlUtilities.GridTreeController.UniqueGridTreeController)
            Me.m_treeController = value

        End Set
    End Property

    Private Sub m_treeController_DataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeController.DataLoaded
        ' The asynchronous load can finish after the form has closed, so the handler stops before
        ' it touches any disposed controls.
        If Me.IsDisposed Then Exit Sub
        InitSearchAssociation()

    End Sub
    Private Sub m_treeController_LoadDataFailed(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.ErrorEventArgs) Handles m_treeController.LoadDataFailed
        If Me.IsDisposed Then Exit Sub
        ' Unbinding the search box on failure keeps it from searching a controller that holds no
        ' data.
        Me.ClearSearchAssociation()
        e.Handled = True

        ' The failure is shown inside the template grid instead of being raised further.
        Me.grdTemplate.LoadException = e.Exception

    End Sub
    Private Sub InitSearchAssociation()

        ' Search is bound only after data is loaded.
        Me.srchTemplates.InitControl(TreeController, False)

    End Sub
    Private Sub ClearSearchAssociation()

        Me.srchTemplates.InitControl(Nothing, "", False, True)

    End Sub

#End Region
    Private Sub FrmSelectDynamicBillingReport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        ' The controller is destroyed when the form closes, not when it is hidden, so it lasts for
        ' the whole dialog session.
        ObjectHelper.DestroyObject(m_treeController)

    End Sub

End Class
