Option Explicit On
Option Strict On
Option Infer Off

''' <summary>
''' The window of a passthrough device record (the device a switch connection reaches its switch
''' through): the generic details of the PassthroughDevice actions under the "Passthrough Device"
''' ribbon.
''' </summary>
Public Class FrmPassthroughDevicesMain
    Inherits FrmGenericEditMain

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, Unique.CAIRS.Common.Actions.PassthroughDevice.InsertBegin, Unique.CAIRS.Common.Actions.PassthroughDevice.Insert, Unique.CAIRS.Common.Actions.PassthroughDevice.Select, Unique.CAIRS.Common.Actions.PassthroughDevice.Update, deleteFunction, New ControlUtilities.UltraToolbar.ToolHelper("Passthrough Device", 0))
    End Sub

End Class
