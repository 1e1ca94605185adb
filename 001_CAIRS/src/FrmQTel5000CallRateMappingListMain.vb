' Opens the QTel call data rate mapping list: the constructor hands the base the callback, a
' toolbar titled from GetSettings and an action set over a new mapping action, and CreateListForm
' supplies the detail list form.
Imports Unique.CAIRS.Common.Actions.QueueActions

Public Class FrmQTel5000CallRateMappingListMain

	Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback)
		MyBase.New(p_callBack, GetSettings, New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.QTelCallDataRateMapping, Nothing))

		' This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub


	Private Shared Function GetSettings() As CAIRS.ControlUtilities.UltraToolbar.ToolHelper

		Dim helper As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("QTel Call Rate Mapping", 0L)

		Return helper

	End Function

	Protected Overrides Function CreateListForm(p_actionSet As ControlUtilities.Generic.UniqueActionSet) As FrmGenericListDetails

		Return New FrmQTel5000CallRateMappingListDetail

	End Function

End Class
