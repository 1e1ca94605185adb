' Declares the SwitchReports action keys, of which only select and update exist. GetAllActions
' does not use the shared basic-action helper. It adds the select key, then either the two UPDATE
' sub-actions or the plain update key, depending on includeSubActions.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	Public Class SwitchReports
		Implements IActionClass, IActionBasic

		Public Const ClassName As String = "SwitchReports"

		Public Const [Select] As String = "SwitchReports.SELECT"
		''' <summary>
		''' Both sub-action keys begin with 'SwitchReports.UPDATE.', the text UpdateKey returns,
		''' followed by their own suffix.
		''' </summary>
		Public Const SendFileFromWopr As String = "SwitchReports.UPDATE.SEND_FILE_FROM_WOPR"
		Public Const GetReportDataset As String = "SwitchReports.UPDATE.GET_REPORT_DATASET"

#Region "IActionClass Members"

		Public ReadOnly Property DeleteKey() As System.String Implements IActionBasic.DeleteKey
			Get
				Return Nothing
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey() As System.String Implements IActionBasic.InsertBeginKey
			Get
				Return Nothing
			End Get
		End Property

		Public ReadOnly Property InsertKey() As System.String Implements IActionBasic.InsertKey
			Get
				Return Nothing
			End Get
		End Property

		Public ReadOnly Property ListKey() As System.String Implements IActionBasic.ListKey
			Get
				Return Nothing
			End Get
		End Property

		Public ReadOnly Property SelectKey() As System.String Implements IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property UpdateKey() As System.String Implements IActionBasic.UpdateKey
			Get
				' The update key is written here as a literal, not held in a constant, so it must
				' be edited here if the 'SwitchReports' prefix changes.
				Return "SwitchReports.UPDATE"
			End Get
		End Property

		Public ReadOnly Property ActionGroupName() As System.String Implements IActionClass.ActionGroupName
			Get
				Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim hstActions As New Hashtable

			AddActionToHashTable(hstActions, SelectKey)
			' Exactly one of two shapes is returned. With includeSubActions True the table holds
			' SELECT plus SEND_FILE_FROM_WOPR and GET_REPORT_DATASET (three keys). With False it
			' holds SELECT plus UPDATE (two keys).
			If includeSubActions Then

				AddActionToHashTable(hstActions, SendFileFromWopr)
				AddActionToHashTable(hstActions, GetReportDataset)

			Else
				AddActionToHashTable(hstActions, UpdateKey)
			End If

			Return hstActions
		End Function

#End Region

	End Class
End Namespace
