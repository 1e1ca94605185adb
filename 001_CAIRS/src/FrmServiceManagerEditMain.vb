' Edit form for service manager configuration records, with ribbon tools that show the general
' details or a per-record service log, and that run, schedule, cancel or monitor the record's
' process. The details pane is a FrmServiceManagerDetail, kept in m_frmServiceDetail when the base
' form asks for it. The process tools call into that pane and pair each call with a save. The
' service log form is created on first use and reused afterwards.
Imports Infragistics.Win.UltraWinToolbars

Public Class FrmServiceManagerEditMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Each constant is a ribbon tool key, and for the four process tools the same text is also the
    ''' button caption.
    ''' </summary>
    Private Class CustomActions
        Public Const General As String = "General"
        Public Const ServiceLog As String = "Service Log"
        Public Const RunProcessNow As String = "Run Process Now"
        Public Const RunProcessLater As String = "Schedule Process"
        Public Const CancelProcess As String = "Cancel Process"
        Public Const MonitorProcess As String = "Monitor Process"
    End Class

    Private m_frmServLogging As FrmServiceManagerLogByRecord
    Private m_Timer As New System.Timers.Timer
    Private m_frmServiceDetail As FrmServiceManagerDetail

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.ServiceManagerConfiguration, Settings(), Nothing)


        InitializeComponent()

    End Sub

    Private Sub New()
        MyBase.New(Nothing, New Unique.CAIRS.Common.ActionSetBase, Nothing, Nothing)

        InitializeComponent()

    End Sub

    Private Shared Function Settings() As ControlUtilities.UltraToolbar.ToolHelper
        Settings = New ControlUtilities.UltraToolbar.ToolHelper("Service Manager Detail")
        With Settings
            .BeginNewGroup()
            .AddStateButtonTool(CustomActions.General, "General", My.Resources.Images.Call_Pickup_32, RibbonToolSize.Large)
            .AddStateButtonTool(CustomActions.ServiceLog, "Service Log", My.Resources.Images.Service_Log_24, RibbonToolSize.Large)
            ' The shared helper adds the History button here, so it joins the Show group after
            ' Service Log.
            FrmGenericEditMain.AddHistoryStateButtonTool(Settings)
            .FinishNewGroup("Show", "Show")

            .BeginNewGroup()
            .AddButtonTool(CustomActions.RunProcessNow, CustomActions.RunProcessNow, My.Resources.Images.Go_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False)
            .AddButtonTool(CustomActions.CancelProcess, CustomActions.CancelProcess, My.Resources.Images.Stop_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False)
            .AddButtonTool(CustomActions.RunProcessLater, CustomActions.RunProcessLater, My.Resources.Images.ManageCommonSettings32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False)
            .AddButtonTool(CustomActions.MonitorProcess, CustomActions.MonitorProcess, My.Resources.Images.Associations_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, String.Empty)
            .FinishNewGroup("Special Actions", "Special Actions")
        End With

    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails

        ' Kept so that the process tools in ManageCustomActions can reach this pane directly.
        m_frmServiceDetail = New FrmServiceManagerDetail
        Return m_frmServiceDetail

    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Handled keys return early, so only keys not matched here reach the base handler.
        Select Case e.Tool.Key
            Case CustomActions.General
                ShowDetailsFromRibbon()

                Return

            Case CustomActions.ServiceLog
                ShowServiceLog()

                Return

            Case CustomActions.RunProcessNow
                ' The run is requested before saving, unlike CancelProcess, which saves first.
                m_frmServiceDetail.RunProcessNow()
                SaveAll(False)
                Return

            Case CustomActions.RunProcessLater
                ' The record is saved only when the pane returns True for the schedule request.
                If m_frmServiceDetail.RunProcessLater Then
                    SaveAll(False)
                End If

                Return

            Case CustomActions.CancelProcess
                ' Cancelling depends on a successful save, so a failed save leaves the process
                ' untouched.
                If SaveAll(False) Then
                    m_frmServiceDetail.CancelProcess()
                End If

                Return

            Case CustomActions.MonitorProcess
                m_frmServiceDetail.MonitorProcess()

                Return

        End Select

        MyBase.ManageCustomActions(sender, e)
    End Sub

    Private ReadOnly Property ServiceActionName() As String
        Get
            Dim l_ds As DataSet
            Dim l_transfer As Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic)
            Dim l_dtoService As Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic

            ' Reads the details form's model-state DataSet, converts it to DTOs and returns the
            ' service action name of the first record only.
            l_ds = CType(m_frmDetails.ValueInModelState("DataSet"), DataSet)
            l_transfer = New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic)
            l_dtoService = l_transfer.TransferFromDataSet(l_ds).First
            Return l_dtoService.ServiceActionName
        End Get
    End Property

    Private Sub ShowServiceLog()
        ' Created once, so later clicks reuse the same log form.
        If m_frmServLogging Is Nothing Then
            m_frmServLogging = New FrmServiceManagerLogByRecord()

            m_frmServLogging.MdiParent = Me
            ' Loads the log entries for the current record; on failure the form is disposed and
            ' the field cleared, so the next click retries from scratch.
            If Not m_frmServLogging.LoadList(m_detailRecordGUID, True) Then
                ' Didnt work
                m_frmServLogging.Dispose()
                m_frmServLogging = Nothing
                ShowDetailsAltFormFailed()
                Return

            End If
        End If

        ShowSubForm(m_frmServLogging)
    End Sub


End Class
