' Opens control-number records in the generic edit-main shell. It passes the caller's callback, a
' "Control Numbers" toolbar with the given display option, and the delete delegate to the base
' form. CreateDetailsForm gives FrmTTControlNumsDetail a reference to this form, and closing the
' form calls InitCallBack.
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Public Class FrmTTControlNumsMain
	Inherits FrmGenericEditMain

	Private m_TTControlDetail As FrmTTControlNumsDetail

	Public Sub New(p_callBack As FrmGenericEditMain.Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
		MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.TollTicketControlNumbersTCO(), GetSettings(displayOption), deleteFunction)
		InitializeComponent()

	End Sub
	''' <summary>
	''' Shared because it is evaluated as an argument to MyBase.New, before the instance is
	''' constructed.
	''' </summary>
	Private Shared Function GetSettings(displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
		Dim settings As ControlUtilities.UltraToolbar.ToolHelper = New ControlUtilities.UltraToolbar.ToolHelper("Control Numbers", displayOption)
		Return settings
	End Function

	Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
		' Passing Me lets the detail form reach back into this main form.
		m_TTControlDetail = New FrmTTControlNumsDetail(Me)

		Return m_TTControlDetail
	End Function

	Private Sub frmTTControlNumsMain_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' InitCallBack runs on every close, whatever the close reason or Cancel state.
		InitCallBack()
	End Sub

	Public Overrides Sub Refresh()
		MyBase.Refresh()
	End Sub

	Private Class CustomKeys
		Public Const ViewDetails As String = "ViewDetails"
		Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"

	End Class
End Class
