' Edit form for manufacturer records, built entirely from the generic edit form with the
' Manufacturer action set and a toolbar captioned "Manufacturer"; the caller supplies the callback
' and delete function.
Option Explicit On
Option Strict On
Option Infer Off

Imports Unique.CAIRS.Common.Schema

Public Class FrmManufacturerMain
    Inherits FrmGenericEditMain

#Region " NON DESIGNER CODE "

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.Manufacturer, New ControlUtilities.UltraToolbar.ToolHelper("Manufacturer", 0), deleteFunction)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

End Class
