Option Strict On
Option Explicit On

Public Class FrmActivityLogMain

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.UserActivityLog(), GetSettings(displayOption), Nothing)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub New()
        MyBase.New(Nothing, New Unique.CAIRS.Common.ActionSetBase(), Nothing, Nothing)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Activity entries are only browsed, so delete, save-and-close, save-and-new and refresh are
    ''' hidden.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim ret As ControlUtilities.UltraToolbar.ToolHelper = Nothing

        ret = New ControlUtilities.UltraToolbar.ToolHelper("Activity Log", displayOption)

        ret.HideDefaultDeleteAction = True
        ret.HideDefaultSaveAndCloseAction = True
        ret.HideDefaultSaveAndNewAction = True

        ret.HideRefreshAction = True
        Return ret
    End Function

    ''' <summary>
    ''' Opening an entry shows its related records in the multi-level detail grid.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmActivityLogDetail()
    End Function

End Class
