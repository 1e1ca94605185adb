' Hosts a report detail form inside the generic edit-main shell. The toolbar caption is
' CaptionPrefix plus " Report", with the refresh and save-and-new actions hidden.
' CreateDetailsForm builds FrmReportListDetail from the stored settings, and the ShowForm overload
' shows the record and then loads the detail list with extra parameters.
Imports Unique.Utilities
Imports Infragistics.Documents.Excel
Imports Unique.CoreBase.ActionBase

Public Class FrmReportListMain
    Inherits FrmGenericEditMain

    Public Sub New(e As FrmReportListMain.ReportSettings)
        MyBase.New(Nothing, New Unique.CAIRS.Common.Actions.Building, MySettings(e), Nothing)
        Me.InitializeComponent()
        Me.m_reportSettings = e
    End Sub

    ''' <summary>
    ''' Shared because it is evaluated as an argument to MyBase.New, before any instance state
    ''' exists; for example, the prefix "Sales" yields the caption "Sales Report".
    ''' </summary>
    Private Shared Function MySettings(e As ReportSettings) As ControlUtilities.UltraToolbar.ToolHelper
        MySettings = New ControlUtilities.UltraToolbar.ToolHelper(e.CaptionPrefix & " Report", 0)
        MySettings.HideRefreshAction = True
        MySettings.HideDefaultSaveAndNewAction = True
    End Function
    Dim m_frmReportDetail As FrmReportListDetail
    Private m_reportSettings As FrmReportListMain.ReportSettings
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' The detail form is kept in a field so that ShowForm can call its LoadList later.
        Me.m_frmReportDetail = New FrmReportListDetail(Me.m_reportSettings)

        Return MyBase.CreateDetailsForm_AfterFormCreated(Me.m_frmReportDetail)
    End Function
    ''' <summary>
    ''' Stops at the first failing step, so the list is never loaded when showing the record fails.
    ''' </summary>
    Public Overloads Function ShowForm(ByVal reportGuid As Guid, ByVal lstOtherInfo As List(Of UniqueModelStateItem)) As Boolean

        If Not ShowForm(reportGuid) Then
            Return False
        End If

        If Not Me.m_frmReportDetail.LoadList(lstOtherInfo) Then
            Return False
        End If

        Return True
    End Function
    Public Class ReportSettings
        Public BannerImage As System.Drawing.Image
        Public CaptionPrefix As String
    End Class

End Class
