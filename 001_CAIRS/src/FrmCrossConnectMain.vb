Option Explicit On
Option Strict On
Option Infer Off

''' <summary>
''' The window of a cross-connect record (the connectivity report menu adds these): the generic
''' details of the Connectivity actions (whose records are the CrossConnect rows) under the "Cross
''' Connect" ribbon.
''' </summary>
Public Class FrmCrossConnectMain
    Inherits FrmGenericEditMain

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, Optional ByVal displayOption As Long = 0, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.Connectivity, GetSettings(displayOption), deleteFunction)
    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Cross Connect", 0L)
        settings.FormDisplayOptions = displayOption
        ' Forms opened in detail mode do not need the save and new button.
        If displayOption = 1L Then settings.HideDefaultSaveAndNewAction = True
        Return settings
    End Function

End Class
