Option Strict On
Option Explicit On
Imports Unique.CAIRS

''' <summary>
''' Record window of user profiles (Common.Actions.Profiles): the generic details form over the kind's
''' new, insert, open and update actions.
''' </summary>
Public Class FrmProfileMain
    Inherits FrmGenericEditMain

    ''' <param name="displayOption">The form display option the window was opened with.</param>
    ''' <param name="deleteFunction">The delete of the list that opened the window (Nothing: none).</param>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, Optional ByVal displayOption As Long = 0, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, Common.Actions.Profiles.InsertBegin, Common.Actions.Profiles.Insert, Common.Actions.Profiles.[Select], Common.Actions.Profiles.Update, deleteFunction, New ControlUtilities.UltraToolbar.ToolHelper("Profile", displayOption))
    End Sub

End Class
