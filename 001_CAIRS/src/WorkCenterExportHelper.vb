' Turns a work order's activity history into open/close periods per order work center and uses
' them to caption and annotate each work center grid when it is exported. LoadActivity fetches the
' activities through a model state and must run before any caption or export, because both look
' periods up in the dictionary it fills. A work center with exactly one period shows its dates in
' the grid caption; one with several gets a plain caption and a separate text line per period in
' the PDF ahead of the grid. The nested export object keeps the helper and work center key so it
' can reach those periods at export time.
Imports Unique.CAIRS.Common.Display.Keys.WorkOrder
Imports CAIRS.ControlUtilities.Export
Imports System.Text
Imports CAIRS.ControlUtilities.WorkCenter
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema.WorkCenter.WorkOrderActivity
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Documents.Report.Text
Imports Infragistics.Documents.Report.Section
Imports Infragistics.Documents.Report.Band
Imports Unique.utilities

Public Class WorkCenterExportHelper

    Private m_orderGuid As Guid
    ''' <summary>
    ''' Keyed by order work center GUID; each list holds periods in the order the activities
    ''' arrived.
    ''' </summary>
    Private m_lstCombinedActivity As Dictionary(Of Guid, List(Of CombinedOrderActivity))

    Public Sub New(ByVal p_orderGuid As Guid)
        m_orderGuid = p_orderGuid
    End Sub

    Public Sub LoadActivity()
        ClearActivity()

        ' The model state carries the order GUID in and returns the result list under "DTOList"
        ' after TransferControl.
        Dim myState As New Unique.Utilities.ModelState("WorkOrderMain.LIST.ActivityForOrderPrintout")
        myState.HashTable.Item("GUID") = m_orderGuid
        WinController.TransferControl(myState)

        Dim lstact As IEnumerable(Of Unique.DTO.View.WorkOrderActivityView.DTOBasic) = myState.HashTable.Item("DTOList")

        m_lstCombinedActivity = New Dictionary(Of Guid, List(Of CombinedOrderActivity))
        For Each act As Unique.DTO.View.WorkOrderActivityView.DTOBasic In lstact
            ' Activities without an order work center, or with an empty GUID, are skipped.
            If act.OrderWorkCenterGUID.HasValue AndAlso act.OrderWorkCenterGUID <> Guid.Empty Then
                Dim lstCombineForWorkCenter As List(Of CombinedOrderActivity) = Nothing
                If Not m_lstCombinedActivity.TryGetValue(act.OrderWorkCenterGUID.GetValueOrDefault, lstCombineForWorkCenter) Then
                    lstCombineForWorkCenter = New List(Of CombinedOrderActivity)
                    m_lstCombinedActivity.Add(act.OrderWorkCenterGUID.GetValueOrDefault, lstCombineForWorkCenter)
                End If

                ' A new period starts when the work center has none yet, or when its latest period
                ' is closed and this activity is Open. Example: Open, Completed, Open, Completed
                ' gives two periods; Open, Completed, Completed gives one, with the second
                ' completion overwriting the closing details.
                Dim bAddRecord As Boolean = False
                If lstCombineForWorkCenter.Count = 0 Then
                    bAddRecord = True
                Else
                    Dim lastActivity As CombinedOrderActivity = lstCombineForWorkCenter(lstCombineForWorkCenter.Count - 1)
                    If lastActivity.ClosingDate IsNot Nothing Then
                        If act.WorkCenterStatusValue = Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus.Open Then
                            bAddRecord = True
                        End If

                    End If

                End If

                ' Built from the current activity's user and used for either the opening or the
                ' closing name.
                Dim openingUser As New Unique.Framework.Security.Model.ModelUserDisplay(act.UserGUID.GetValueOrDefault, act.UserName, act.UserFirstName, act.UserLastName)

                If bAddRecord Then
                    Dim newRec As New CombinedOrderActivity
                    newRec.OpenDate = act.ActivityDate
                    newRec.OpenUserGuid = act.UserGUID.GetValueOrDefault
                    newRec.OpeningUser = openingUser.DisplayName
                    newRec.OpeningJobTitle = act.UserJobTitle

                    lstCombineForWorkCenter.Add(newRec)
                End If

                'update last record
                If act.WorkCenterStatusValue = Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus.Completed Then
                    Dim lastRec As CombinedOrderActivity = lstCombineForWorkCenter(lstCombineForWorkCenter.Count - 1)
                    lastRec.CloseUserGuid = act.UserGUID.GetValueOrDefault
                    lastRec.ClosingDate = act.ActivityDate
                    lastRec.ClosingUser = openingUser.DisplayName
                    lastRec.ClosingJobTitle = act.UserJobTitle

                End If
            End If
        Next
    End Sub

    Private Sub ClearActivity()
        m_lstCombinedActivity = Nothing
    End Sub


    ''' <summary>
    ''' The caption is the title, then "Status: " and the status; dates are added only for a single
    ''' period, with the work center's SendTo user shown as assigned.
    ''' </summary>
    Friend Function GetWorkCenterCaption(ByVal wcControl As WorkCenterFieldControl) As String
        Dim sb As New StringBuilder
        sb.Append(wcControl.WorkCenterClass.TitleText)
        sb.Append(" ")
        sb.Append("Status: ")
        sb.Append(wcControl.WorkCenterStatus.ToString)

        'get single activity
        Dim singleRec As List(Of CombinedOrderActivity) = GetCombinedActivityForOrderWorkCenter(wcControl.WorkCenterClass.ControlKeyGUID)

        ' Nothing comes back when the work center had no qualifying activity.
        If singleRec IsNot Nothing AndAlso singleRec.Count = 1 Then
            sb.Append(GetWorkCenterCaption_GetActivityInfo(singleRec(0), wcControl.WorkCenterClass.SendTo))
        End If

        Return sb.ToString
    End Function

    Friend Function GetWorkCenterCaption_GetActivityInfo(ByVal myInfo As CombinedOrderActivity) As String
        Return GetWorkCenterCaption_GetActivityInfo(myInfo, Nothing)
    End Function

    ''' <summary>
    ''' Example output: ", Assigned to A  Title - open to close(Closed by B - Title)". Comparing the
    ''' GUID with Nothing tests against Guid.Empty. No dates appear unless OpenDate is set, and the
    ''' closing-user part needs a non-empty close user GUID.
    ''' </summary>
    Private Function GetWorkCenterCaption_GetActivityInfo(ByVal myInfo As CombinedOrderActivity, ByVal assnUser As Unique.Framework.Security.Model.ModelUserDisplay) As String
        Dim sb As New StringBuilder
        If assnUser IsNot Nothing AndAlso assnUser.GUID <> Nothing Then
            Dim uName As String = assnUser.DisplayName
            sb.Append(", Assigned to ")
            sb.Append(uName)
            Dim sTitle As String = assnUser.JobTitle
            If sTitle <> String.Empty Then
                sb.Append("  ")
                sb.Append(sTitle)
            End If
        End If

        If myInfo.OpenDate IsNot Nothing Then
            sb.Append(" - ")
            sb.Append(myInfo.OpenDate.Value.ToString)

            If myInfo.ClosingDate IsNot Nothing Then
                sb.Append(" to ")
                sb.Append(myInfo.ClosingDate.Value.ToString)

                If myInfo.CloseUserGuid <> Nothing Then
                    sb.Append("(Closed by ")
                    sb.Append(myInfo.ClosingUser)
                    If myInfo.ClosingJobTitle <> String.Empty Then
                        sb.Append(" - ")
                        sb.Append(myInfo.ClosingJobTitle)
                    End If
                    sb.Append(")")
                End If

            End If
        End If

        Return sb.ToString
    End Function

    ''' <summary>
    ''' Returns Nothing for a work center with no periods; LoadActivity must have run first, since
    ''' the dictionary is otherwise Nothing.
    ''' </summary>
    Private Function GetCombinedActivityForOrderWorkCenter(ByVal orderWorkCenterGuid As Guid) As List(Of CombinedOrderActivity)
        Dim lstRec As List(Of CombinedOrderActivity) = Nothing
        If Not m_lstCombinedActivity.TryGetValue(orderWorkCenterGuid, lstRec) Then
            Return Nothing
        End If
        Return lstRec
    End Function

    Friend Class CombinedOrderActivity

        Public OpenUserGuid As Guid
        Public OpeningUser As String
        Public OpenDate As Nullable(Of DateTime)
        Public OpeningJobTitle As String

        Public CloseUserGuid As Guid
        Public ClosingUser As String
        Public ClosingDate As Nullable(Of DateTime)
        Public ClosingJobTitle As String

    End Class

    Public Class WorkCenterExportObject
        Inherits ExportableObject

        Private m_helper As WorkCenterExportHelper
        Private m_orderWorkCenterGuid As Guid

        Public Sub New(ByVal helper As WorkCenterExportHelper, ByVal wcControl As WorkCenterFieldControl)
            ' The caption is computed once here, so LoadActivity has to run before these objects
            ' are created.
            MyBase.New(wcControl.UGrid, helper.GetWorkCenterCaption(wcControl))

            m_helper = helper
            m_orderWorkCenterGuid = wcControl.WorkCenterClass.ControlKeyGUID
        End Sub

        Protected Overrides Sub ExportToPDF_BeforeExportStandardGrid(ByVal relatedGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal mySection As Infragistics.Documents.Report.Section.ISection)
            MyBase.ExportToPDF_BeforeExportStandardGrid(relatedGrid, mySection)

            'add a line for each activity period when this work center has more than one
            Dim lstCombinedActivity As List(Of CombinedOrderActivity) = m_helper.GetCombinedActivityForOrderWorkCenter(m_orderWorkCenterGuid)
            ' Skipped for zero or one period, since a single period is already in the grid
            ' caption. No assigned user is passed, so each line reads "Work Center Activity - open
            ' to close..." when the open date is set.
            If lstCombinedActivity IsNot Nothing AndAlso lstCombinedActivity.Count > 1 Then
                Dim myBand As IBand = mySection.AddBand
                Dim CommentTextStyle As Style = Unique.CAIRS.Common.Display.FontManager.ApplyStandardReportFont(7.5!, System.Drawing.FontStyle.Regular)

                For Each act As CombinedOrderActivity In lstCombinedActivity
                    MyBase.AddTextToPDF(myBand.AddText, "Work Center Activity" + m_helper.GetWorkCenterCaption_GetActivityInfo(act), CommentTextStyle)
                Next

            End If

        End Sub
    End Class
End Class
