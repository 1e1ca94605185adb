Imports Unique.CAIRS.Common.Actions
Imports Unique.Cairs
Imports Unique.CAIRS.Common


Public Class FrmVendorMain


    Private Class CustomKeys


        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

    ''' <summary>
    ''' Creates a new instance
    ''' </summary>
    ''' <param name="p_callBack">The method to run if this form is closed without saving changes that requires the data to be resynced with the database</param>
    '''<param name="deleteFunction">Delegate for processing the delete record action if called directly</param>
    Public Sub New(p_callBack As Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings is Shared because arguments to MyBase.New cannot use instance members, so
        ' the ribbon must be described before the form exists.
        MyBase.New(p_callBack, New Vendor(), GetSettings(displayOption), deleteFunction)
        InitializeComponent()


    End Sub

    Private Shared Function GetSettings(displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Vendor", displayOption)

        settings.BeginNewGroup()
        settings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Building_32, _
                                    Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        ' Must equal the key of the General button added just above.
        settings.ViewDetailsStateToolKey = CustomKeys.ViewDetails
        AddHistoryStateButtonTool(settings)
        settings.FinishNewGroup("Show", "Show", False)

        ' Added after FinishNewGroup, so attachments sit in their own group after Show.
        AddFileAttachmentsGroup(settings, New Vendor())
        Return settings
    End Function

    Protected Overrides Sub ManageCustomActions(sender As System.Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            ' Both keys open the details view, and any other key goes to the base handler.
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetailsFromRibbon()
            Case Else
                MyBase.ManageCustomActions(sender, e)

        End Select
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmVendorDetail()
    End Function
End Class
