' Edit main form titled for active calls; its base gets the callback, a BillingAccount action set,
' toolbar settings and the delete delegate.
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Unique.CAIRS.Common

Public Class FrmDuplicateCallsMain
    Inherits FrmGenericEditMain

    Public Sub New(p_callBack As Callback, displayOption As Int64, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, Optional ByVal limitByDisplayOption As Boolean = False)
        MyBase.new(p_callBack, New Unique.CAIRS.Common.Actions.BillingAccount, GetSettings(displayOption, limitByDisplayOption), deleteFunction)
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Shared because it is called in the MyBase.New arguments, before the instance exists. It
    ''' wraps displayOption in a ToolHelper captioned "Active Calls".
    ''' </summary>
    Private Shared Function GetSettings(displayOption As Int64, limitByDisplayOption As Boolean) As ToolHelper

        Dim returnValue = New ToolHelper("Active Calls", displayOption)
        Return returnValue

    End Function
End Class
