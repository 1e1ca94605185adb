' Hosts the history details form in the generic edit main frame. Its toolbar hides the delete,
' save-and-close, save-and-new and refresh actions.
Imports Unique.Cairs.WinForm

Public Class FrmHistoryDetailMain
	Inherits CAIRS.FrmGenericEditMain

#Region "Standard Code: New, DeleteRecord, AddPreviousCreatedBy, AddPreviousCreatedDate"

	Public Sub New(ByVal p_callBack As Callback)
		' GetSettings is Shared because instance members cannot be called in the arguments passed
		' to MyBase.New.
		MyBase.New(p_callBack, String.Empty, String.Empty, String.Empty, String.Empty, Nothing, GetSettings)
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	Private Shared Function GetSettings() As ControlUtilities.UltraToolbar.ToolHelper
		Dim toolTsriphelper As New ControlUtilities.UltraToolbar.ToolHelper("History", 0L)
		toolTsriphelper.HideDefaultDeleteAction = True
		toolTsriphelper.HideDefaultSaveAndCloseAction = True
		toolTsriphelper.HideDefaultSaveAndNewAction = True
		toolTsriphelper.HideRefreshAction = True
		Return toolTsriphelper
	End Function

	''' <summary>
	''' A new details form is created on each call.
	''' </summary>
	Protected Overrides Function CreateDetailsForm() As CAIRS.FrmGenericEditDetails
		Dim fGED As New FrmHistoryDetailDetails()
		Return fGED
	End Function


#End Region

End Class
