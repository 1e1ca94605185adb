Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Record window of users (Common.Actions.Users): the generic details form over the kind's
''' new, insert, open and update actions.
''' </summary>
Public Class FrmUserMain
    Inherits FrmGenericEditMain

    ''' <param name="displayOption">The form display option the window was opened with.</param>
    ''' <param name="deleteFunction">The delete of the list that opened the window (Nothing: none).</param>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, Optional ByVal displayOption As Long = 0, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, Common.Actions.Users.InsertBegin, Common.Actions.Users.Insert, Common.Actions.Users.[Select], Common.Actions.Users.Update, deleteFunction, New ControlUtilities.UltraToolbar.ToolHelper("User", displayOption))
    End Sub

End Class
