' An edit form for record reference history. It builds its ribbon settings before the base form
' exists and sends its own view-details keys to the details display. The toolbar has a "General"
' state button in a "Show" group plus the shared report group. The same key is registered as the
' view-details state tool, and CreateDetailsForm supplies FrmRecordReferenceHistoryDetail as the
' detail form.
Imports CAIRS.ControlUtilities.UltraToolbar
Imports CAIRS.ControlUtilities
Imports Unique.CAIRS.Common.Actions

Public Class FrmRecordReferenceHistoryMain

	Public Sub New(ByVal p_callBack As CAIRS.FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As CAIRS.FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, New RecordReferenceHistory, GetSettings(displayOption), deleteFunction)
		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub
    ''' <summary>
    ''' This is Shared because it is evaluated as an argument to MyBase.New, before any instance
    ''' exists.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ToolHelper
        Dim menSet As New ToolHelper("Record Reference History", displayOption)
        menSet.BeginNewGroup()
        menSet.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        menSet.FinishNewGroup("Show", "Show", False)
        FrmGenericEditMain.AddMenuReportGroup(menSet)

        menSet.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        Return menSet
    End Function
    Protected Overloads Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim toolKey As String = e.Tool.Key
        Select Case toolKey
            ' Both the ribbon button key and its "ViewDetails.ShowItem" variant show details. Any
            ' other key falls through to the base handler.
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem

                ShowDetails(True)
                Return
        End Select
        MyBase.ManageCustomActions(sender, e)
    End Sub

    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = ViewDetails + ".ShowItem"
    End Class

    Protected Overrides Function CreateDetailsForm() As CAIRS.FrmGenericEditDetails
        Return New FrmRecordReferenceHistoryDetail
    End Function
End Class
