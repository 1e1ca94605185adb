Imports Unique.CAIRS.Menus
Imports Unique.CAIRS.WPF.Areas.Reporting
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.WinGridUtility
Imports CAIRS.ControlUtilities.Generic
Imports Unique.Meta.Report
Imports Unique.Utilities
Imports Unique.Framework.SystemSetting.Data
Imports Unique.Meta.Def

''' <summary>
''' The report pane of a details form: a report list beside a grid. ShowForExternalIntegration lists
''' the reports of an external integration and runs the chosen one for the form's record (the
''' record set in ExternalIntegrationPrimaryRecordData fills the integration's parent-filter
''' inputs); ShowData shows the rows of an action key with the menu's reports beside them, as the
''' pick list (FrmSelectMenuData) does. BeforeLoadData lets the host change the model keys of a run.
''' </summary>
Public Class GlobalReportControl
    Inherits System.Windows.Forms.UserControl
    Implements IReportHost

    Private WithEvents cntReport As ReportGridControl
    Private WithEvents m_treeRef As UniqueGridTreeController
    Private m_lstModelKey As List(Of UniqueModelStateItem)
    Private m_caption As String = "Reports"

    Public Sub New()
        MyBase.New()
        cntReport = New ReportGridControl With {.Name = "cntReport", .Dock = DockStyle.Fill}
        Me.Controls.Add(cntReport)
        Me.ReportParentCategory = SystemMetadataCategory.ExternalIntegration
    End Sub

#Region "Properties"

    ''' <summary>The action key whose rows are shown when no report is run.</summary>
    Public Property PrimaryActionKey As String

    ''' <summary>The key the report list hangs under (an integration or a menu).</summary>
    Public Property ReportParentKey As String

    ''' <summary>The category of ReportParentKey.</summary>
    Public Property ReportParentCategory As SystemMetadataCategory

    ''' <summary>
    ''' A row double-click reaches the host only when the rows carry a record key (a GUID column);
    ''' otherwise the user is told to choose another report.
    ''' </summary>
    Public Property RequireGuidField As Boolean

    ''' <summary>
    ''' The record the form shows (its display table). Its GUID is the value of every parent-filter
    ''' input of the integration that is picked from the record's table.
    ''' </summary>
    Public Property ExternalIntegrationPrimaryRecordData As DataTable

    ''' <summary>The table of the form's record, as given to ShowForExternalIntegration.</summary>
    Private m_recordTableName As String

#End Region

#Region "Show"

    ''' <summary>
    ''' Lists the reports of the integration integrationKey for a record of recordTableName; a
    ''' report runs when the user picks it.
    ''' </summary>
    Public Sub ShowForExternalIntegration(ByVal integrationKey As String, ByVal recordTableName As String)
        Me.ReportParentKey = integrationKey
        Me.ReportParentCategory = SystemMetadataCategory.ExternalIntegration
        m_recordTableName = recordTableName
        m_caption = integrationKey
        ClearGrid()
        cntReport.ShowReportList(integrationKey, SystemMetadataCategory.ExternalIntegration, recordTableName)
    End Sub

    ''' <summary>
    ''' Shows the rows of primaryActionKey under caption, with the reports of the menu beside them.
    ''' </summary>
    Public Sub ShowData(ByVal p_primaryMenu As MenuBase, ByVal primaryActionKey As String, ByVal requireGuidField As Boolean, ByVal caption As String)
        Me.PrimaryActionKey = primaryActionKey
        Me.RequireGuidField = requireGuidField
        Me.ReportParentKey = p_primaryMenu.Key
        Me.ReportParentCategory = SystemMetadataCategory.Menu
        m_caption = caption
        cntReport.GridSearchControl1.BannerLabelText = caption
        cntReport.ShowReportList(Me.ReportParentKey, Me.ReportParentCategory, Nothing)
        LoadPrimaryDataAsync()
    End Sub

#End Region

#Region "Loading"

    Private Sub ClearGrid()
        cntReport.ClearSearchControl()
        ObjectHelper.DestroyObject(m_treeRef)
    End Sub

    Private Sub CreateTreeController(ByVal actionKey As String)
        ClearGrid()
        m_treeRef = New UniqueGridTreeController(cntReport.grdPickList.uGrid, New UniqueActionSet(actionKey, Nothing, Nothing, Nothing, Nothing, m_caption))
        m_treeRef.UseSearchOnDemand = True
    End Sub

    ''' <summary>Loads the rows of PrimaryActionKey (nothing when there is none).</summary>
    Private Sub LoadPrimaryDataAsync()
        If String.IsNullOrEmpty(Me.PrimaryActionKey) Then
            ClearGrid()
            Exit Sub
        End If
        Dim lst As New List(Of UniqueModelStateItem)
        CreateTreeController(Me.PrimaryActionKey)
        RaiseEvent BeforeLoadData(Me, New BeforeLoadDataEventArgs(lst))
        m_treeRef.LoadDataAsync(lst)
    End Sub

    ''' <summary>
    ''' Runs a report: the report, parent and category keys, and for an integration its set with the
    ''' record's inputs filled. The host may change the keys before the run (BeforeLoadData).
    ''' </summary>
    Private Sub LoadReportAsync(ByVal report As Report, ByVal integration As ExternalIntegrationSet)
        m_lstModelKey = ApplicationData.MetaHelper.BuildGenerateReportModelItemList(report, Me.ReportParentKey, Me.ReportParentCategory)
        If integration IsNot Nothing Then
            SetPrimaryRecordInputs(integration)
            m_lstModelKey.Add(UniqueModelStateItem.CreateForConstant(Unique.Framework.SystemSetting.ExternalIntegration.ExternalIntegrationDTOConfig.CustomReportExternalIntegrationModelKey, integration))
        End If

        CreateTreeController(ApplicationData.MetaHelper.GenerateReportActionKey)
        RaiseEvent BeforeLoadData(Me, New BeforeLoadDataEventArgs(m_lstModelKey))
        m_treeRef.LoadDataAsync(m_lstModelKey)
    End Sub

    ''' <summary>
    ''' The parent-filter inputs whose values are picked from the record's table take the record's
    ''' GUID (with its display name when the record has one). Without a record they stay as they are.
    ''' </summary>
    Private Sub SetPrimaryRecordInputs(ByVal integration As ExternalIntegrationSet)
        Dim dt As DataTable = Me.ExternalIntegrationPrimaryRecordData
        If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse Not dt.Columns.Contains("GUID") Then Exit Sub
        Dim recordGuid As Guid = GuidHelper.ObjectToGuid(dt.Rows(0)("GUID"))
        If recordGuid = Guid.Empty Then Exit Sub

        Dim tableName As String = If(String.IsNullOrEmpty(integration.RecordTableName), m_recordTableName, integration.RecordTableName)
        For Each input As ExternalIntegrationInput In integration.InputList
            If input.Definition Is Nothing OrElse Not input.Definition.IsParentFilter Then Continue For
            If Not String.Equals(input.Definition.DropdownTableName, tableName, StringComparison.OrdinalIgnoreCase) Then Continue For
            input.Value = New ValueItem(recordGuid)
        Next
    End Sub

    Public Sub ReportActionClicked(ByVal e As ReportActionArgs) Implements IReportHost.ReportActionClicked
        ' A picked report is run; ReturnToPrimary goes back to the rows of the action key. Other
        ' actions are handled by the report list itself.
        If e.Action = Action.GenerateReport Then
            If e.Report Is Nothing Then Exit Sub
            m_caption = If(String.IsNullOrEmpty(e.Report.Caption), m_caption, e.Report.Caption)
            LoadReportAsync(e.Report, e.ExternalIntegrationModel)
        ElseIf e.Action = Action.ReturnToPrimary Then
            LoadPrimaryDataAsync()
        End If
    End Sub

    Private Sub m_treeRef_AfterDataLoaded(ByVal sender As Object, ByVal e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeRef.AfterDataLoaded
        cntReport.GridSearchControl1.InitControl(m_treeRef, False)
        cntReport.GridSearchControl1.RepositionSearchBox()
    End Sub

    Private Sub m_treeRef_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeRef.DoubleClickRow
        If Me.RequireGuidField Then
            Dim row As DataRow = If(e?.UltraGridArgs?.Row Is Nothing, Nothing, UltraGridHelper.GridRowRelatedDataRow(e.UltraGridArgs.Row, True))
            If row Is Nothing OrElse Not row.Table.Columns.Cast(Of DataColumn).Any(Function(col) col.DataType Is GetType(Guid)) Then
                DisplayMessage.ShowMessage("This report does not contain the detail information required to open a record.  Please choose another report.", MsgBoxStyle.OkOnly, Nothing)
                Exit Sub
            End If
        End If
        RaiseEvent DoubleClickRow(sender, e)
    End Sub

#End Region

#Region "Export"

    ''' <summary>The rows shown (of the report run last), under the report's caption.</summary>
    Public Function CreateExportObject() As Unique.CAIRS.Common.ExportBase.ExportableBaseObject
        If m_treeRef IsNot Nothing Then Return New ControlUtilities.Export.ExportableObject(m_treeRef, m_caption)
        Return New ControlUtilities.Export.ExportableObject(cntReport.grdPickList, m_caption)
    End Function

#End Region

#Region "Events"

    ''' <summary>Raised before each load with the model keys it sends; the host may change them.</summary>
    Public Event BeforeLoadData(ByVal sender As Object, ByVal e As BeforeLoadDataEventArgs)

    Public Event DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs)

    Public Class BeforeLoadDataEventArgs
        Inherits EventArgs

        Public Sub New(ByVal lstModel As List(Of UniqueModelStateItem))
            Me.LstModel = lstModel
        End Sub

        ''' <summary>The model keys of the load.</summary>
        Public ReadOnly Property LstModel As List(Of UniqueModelStateItem)
    End Class

#End Region

End Class
