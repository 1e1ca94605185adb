' Shows a modal pick list where the user loads a menu's primary data or one of its reports into
' cntReport and picks a grid row, which is returned as a SelectMenuDataResult. The report control
' calls back through ReportActionClicked to switch the grid between primary data and a report.
' Each switch replaces the UniqueGridTreeController, and that controller's AfterDataLoaded event
' rebinds the search box. The select button or a double-click confirms a row through
' FinalizeSelect.
Imports Unique.CAIRS.Menus
Imports Unique.CAIRS.WPF.Areas.Reporting
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.WinGridUtility
Imports Unique.Meta.Report
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Meta.Def

Public Class FrmSelectMenuData
    Implements IReportHost

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = Me.ListName

        Me.InitSearchControl()

    End Sub
    Private Sub InitSearchControl()
        Me.ClearSearchControl()

        ' Default banner; ShowSelect replaces this text with its caption after the loads start.
        Me.cntReport.GridSearchControl1.BannerLabelText = Me.ListName
        Me.cntReport.GridSearchControl1.BannerImage = Me.PrimaryImage
    End Sub

    Public Shared Function ShowSelect(ByVal p_primaryMenu As MenuBase, ByVal p_primaryActionKey As String, ByVal p_requireGuidField As Boolean, ByVal caption As String) As SelectMenuDataResult
        Return FrmSelectMenuData.ShowSelect(p_primaryMenu.Key, p_primaryActionKey, p_requireGuidField, caption)
    End Function
    ''' <summary>
    ''' Both keys must be set before LoadInitialDataAsync, which reads them. RequireGuidField is
    ''' read only when a row is confirmed, so setting it afterwards still applies. The Using block
    ''' disposes the form once the result has been copied out.
    ''' </summary>
    Public Shared Function ShowSelect(ByVal p_primaryMenuKey As String, ByVal p_primaryActionKey As String, ByVal p_requireGuidField As Boolean, ByVal caption As String) As SelectMenuDataResult
        Using frm As New FrmSelectMenuData
            Main.PositionToMainForm(frm, True)

            frm.ReportMenuKey = p_primaryMenuKey
            frm.PrimaryActionKey = p_primaryActionKey

            frm.LoadInitialDataAsync()
            frm.RequireGuidField = p_requireGuidField
            frm.cntReport.GridSearchControl1.BannerLabelText = caption

            Dim result As DialogResult = frm.ShowDialog()

            Dim ret As New SelectMenuDataResult
            ' Any result other than Cancel counts as a selection; only FinalizeSelect sets OK, and
            ' only after the row passes its checks.
            ret.Cancelled = (result = DialogResult.Cancel)

            If Not ret.Cancelled Then
                ret.SelectedRow = frm.SelectedRow
                ret.SelectedReport = frm.SelectedReport
                ret.TrySetRecordGuid()
            End If

            Return ret

        End Using
    End Function
    ''' <summary>
    ''' Overridable so a derived form can change the title, the banner and the caption passed into
    ''' the action set.
    ''' </summary>
    Protected Overridable ReadOnly Property ListName As String
        Get
            Return "Pick List"
        End Get
    End Property

    Protected Overridable ReadOnly Property PrimaryImage As Image
        Get
            Return My.Resources.Images.Menu_32
        End Get
    End Property

    Protected Sub LoadInitialDataAsync()
        cntReport.ShowReportList(Me.ReportMenuKey, SystemMetadataCategory.Menu, Nothing)

        LoadPrimaryDataAsync()
    End Sub

    Protected Sub ClearSearchControl()
        cntReport.ClearSearchControl()
    End Sub

#Region "PICK LIST LOGIC"

    Protected ReportMenuKey As String
    Protected PrimaryActionKey As String
    Protected RequireGuidField As Boolean

    Protected SelectedRow As DataRow
    Protected SelectedReport As Report
    Protected m_lstModelKey As List(Of UniqueModelStateItem)

    ''' <summary>
    ''' WithEvents keeps the handlers below attached to each newly assigned controller.
    ''' </summary>
    Private WithEvents m_treeRef As UniqueGridTreeController

    Private Sub DisposeTreeController()
        ObjectHelper.DestroyObject(Me.m_treeRef)
    End Sub
    ''' <summary>
    ''' Destroys the previous controller before binding a new one to the same pick-list grid, so
    ''' only one controller drives the grid at a time.
    ''' </summary>
    Private Sub CreateTreeController(ByVal actionKey As String)
        ClearSearchControl()
        DisposeTreeController()

        m_treeRef = New UniqueGridTreeController(cntReport.grdPickList.UltraGrid, New UniqueActionSet(actionKey, Nothing, Nothing, Nothing, Nothing, Me.ListName))
        m_treeRef.UseSearchOnDemand = True

    End Sub
    Private Sub LoadPrimaryDataAsync()
        ' Cleared so that a row from primary data is never returned with a previously opened
        ' report.
        SelectedReport = Nothing

        CreateTreeController(PrimaryActionKey)
        m_treeRef.LoadDataAsync()
    End Sub

    Private Sub LoadReportAsync()

        CreateTreeController(ApplicationData.MetaHelper.GenerateReportActionKey)
        m_treeRef.LoadDataAsync(m_lstModelKey)

    End Sub

    ''' <summary>
    ''' Opening a report's parameters records the report, builds its model items for this menu and
    ''' reloads the grid with the generate-report action. Returning to primary reloads the primary
    ''' data. Other actions are ignored.
    ''' </summary>
    Public Sub ReportActionClicked(ByVal e As ReportActionArgs) Implements IReportHost.ReportActionClicked
        If e.Action = Action.OpenReportParameters Then
            Me.SelectedReport = e.Report

            m_lstModelKey = ApplicationData.MetaHelper.BuildGenerateReportModelItemList(e.Report, Me.ReportMenuKey, SystemMetadataCategory.Menu)
            LoadReportAsync()

        ElseIf e.Action = Action.ReturnToPrimary Then
            LoadPrimaryDataAsync()
        End If
    End Sub

    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelect_Click(sender As Object, e As EventArgs) Handles cmdSelect.Click
        FinalizeSelect()
    End Sub

    Private Sub FinalizeSelect()
        ' Refuses to confirm before a load has finished; the double-click path skips this check.
        If Not m_treeRef.IsDataInitialized Then
            DisplayMessage.ShowMessage("The data for the pick list is not loaded.  Please run a report and make a selection before proceeding.", MsgBoxStyle.OkOnly, Nothing)
        Else
            Dim gridRow As UltraGridRow = Me.cntReport?.grdPickList?.ActiveRow

            FinalizeSelect(gridRow)
        End If
    End Sub
    ''' <summary>
    ''' Each failed check shows a message and leaves the dialog open, for example a report without a
    ''' GUID column while RequireGuidField is set. Only a passing row sets SelectedRow and closes
    ''' with OK, which ends ShowDialog.
    ''' </summary>
    Private Sub FinalizeSelect(ByVal gridRow As UltraGridRow)
        If gridRow Is Nothing Then
            DisplayMessage.ShowMessage("Please select a row before proceeding.", MsgBoxStyle.OkOnly, Nothing)
        Else
            Dim row As DataRow = UltraGridHelper.GridRowRelatedDataRow(gridRow, True)
            If row Is Nothing Then
                DisplayMessage.ShowMessage("Please select a data row before proceeding.", MsgBoxStyle.OkOnly, Nothing)
            Else
                If Me.RequireGuidField Then
                    If Not row.Table.Columns.Contains("GUID") Then
                        DisplayMessage.ShowMessage("This report does not contain the detail information required to make a selection.  Please choose another report.", MsgBoxStyle.OkOnly, Nothing)
                        Exit Sub
                    End If
                End If

                Me.SelectedRow = row
                Me.DialogResult = System.Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If

    End Sub
    Private Sub m_treeRef_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeRef.AfterDataLoaded
        ' The controller changes on every load, so the search control is rebound to the current
        ' one each time data arrives.
        cntReport.GridSearchControl1.InitControl(m_treeRef, False)
        cntReport.GridSearchControl1.RepositionSearchBox()
    End Sub
    Private Sub m_treeRef_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeRef.DoubleClickRow
        FinalizeSelect(e?.UltraGridArgs?.Row)
    End Sub
#End Region

End Class

Public Class SelectMenuDataResult
    Public Cancelled As Boolean

    Public SelectedRow As DataRow
    Public SelectedReport As Report
    Public RecordGuid As Guid

    ''' <summary>
    ''' A missing row or table gives Nothing, which the If treats as False, so RecordGuid keeps its
    ''' default value when there is no row or no GUID column.
    ''' </summary>
    Public Sub TrySetRecordGuid()
        If SelectedRow?.Table?.Columns?.Contains("GUID") Then
            Me.RecordGuid = GuidHelper.ObjectToGuid(SelectedRow("GUID"))
        End If
    End Sub

End Class
