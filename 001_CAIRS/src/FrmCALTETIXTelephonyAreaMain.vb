''' <summary>
''' Sets up the edit screen for CALTETIX Telephony Area records on top of the generic edit base
''' form. The constructor passes the base a CALTETIXTelephonyArea action, a toolbar description
''' built by GetSettings, and the caller's delete delegate, then initializes the designer
''' components. Clicking the ViewDetails tool or its ShowItem entry opens the details form that
''' CreateDetailsForm supplies. Every other tool key goes to the base handler.
''' </summary>
Public Class FrmCALTETIXTelephonyAreaMain
    Inherits FrmGenericEditMain


    ''' <summary>
    ''' Create the main form for CALTETIX Telephony Area
    ''' </summary>
    ''' <param name="p_callBack"></param>
    ''' <param name="displayOption"></param>
    ''' <param name="deleteFunction">Function used to delete a record</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings is Shared so it can run inside the MyBase.New argument list, before the
        ' instance exists.
        MyBase.New( _
                p_callBack, _
                New Unique.CAIRS.Common.Actions.CALTETIXTelephonyArea, _
                GetSettings(displayOption), _
                deleteFunction _
        )

        InitializeComponent()

    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim setting As New ControlUtilities.UltraToolbar.ToolHelper(
                    "CALTETIX Telephony Area",
                               displayOption
                 )
        With setting

            .BeginNewGroup()
            .AddStateButtonTool("ViewDetails", "General", My.Resources.Images.ACD_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

            'History
            FrmGenericEditMain.AddHistoryStateButtonTool(setting)

            ' Closes the group opened by BeginNewGroup, so the ViewDetails and history buttons
            ' added between the two calls form the "Show" group.
            .FinishNewGroup("Show", "Show", False)
            FrmGenericEditMain.AddMenuReportGroup(setting)
            ' Matches the key given to AddStateButtonTool and CustomKeys.ViewDetails. Changing one
            ' string without the others leaves them naming different tools.
            .ViewDetailsStateToolKey = "ViewDetails"


        End With
        Return setting
    End Function

    ''' <summary>
    ''' Key list for the Custom Actions on this form
    ''' </summary>
    ''' <remarks></remarks>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class


    ''' <summary>
    ''' Handle any custom functionality
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        Select Case e.Tool.Key
            ' Both keys share one handler, so the button and its ShowItem entry behave the same.
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                Me.ShowDetails(True)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails

        ' Returns a new instance on each call.
        Return New FrmCALTETIXTelephonyAreaDetail

    End Function


End Class
