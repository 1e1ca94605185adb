Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Record window of authorization codes (Common.Actions.AuthorizationCodes): the generic details form over the kind's
''' new, insert, open and update actions; like FrmRateGroupMain, limitByDisplayOption is taken and not used.
''' </summary>
Public Class FrmAuthCodeMain
    Inherits FrmGenericEditMain

    ''' <param name="displayOption">The form display option the window was opened with.</param>
    ''' <param name="deleteFunction">The delete of the list that opened the window (Nothing: none).</param>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, Optional ByVal displayOption As Long = 0, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing, Optional ByVal limitByDisplayOption As Boolean = False)
        MyBase.New(p_callBack, Common.Actions.AuthorizationCodes.InsertBegin, Common.Actions.AuthorizationCodes.Insert, Common.Actions.AuthorizationCodes.[Select], Common.Actions.AuthorizationCodes.Update, deleteFunction, New ControlUtilities.UltraToolbar.ToolHelper("Authorization Code", displayOption))
    End Sub

End Class
