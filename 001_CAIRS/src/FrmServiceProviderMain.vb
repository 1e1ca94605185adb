' Edit form for service provider records, built from the generic edit form with the
' ServiceProvider action set and a toolbar captioned "ServiceProvider".
Option Explicit On
Option Strict On
Option Infer Off

Public Class FrmServiceProviderMain
    Inherits FrmGenericEditMain

#Region " NON DESIGNER CODE "

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.ServiceProvider, New ControlUtilities.UltraToolbar.ToolHelper("ServiceProvider", 0), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

End Class
