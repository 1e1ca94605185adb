' Exposes the six basic action keys for switch speed dial groups and a display-key object created
' on first use. GetAllActions passes Me to AddBasicActionsToHashTable, which reads the keys
' through the IActionBasic properties. No extra sub-action keys are defined.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.StringManip
Imports Unique.CoreBase.ActionBase.AddBasic

Namespace Actions
	Public Class SwitchSpeedDialGroup
		Implements IActionClass
		Implements IActionBasic

#Region "Constants"
		Public Const ClassName As String = "SwitchSpeedDialGroup"

		''' <summary>
		''' Each key is ClassName plus a suffix, for example "SwitchSpeedDialGroup.UPDATE" for
		''' Update.
		''' </summary>
		Public Const Insert As String = ClassName & ".INSERT"
		Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
		Public Const Update As String = ClassName & ".UPDATE"
		Public Const Delete As String = ClassName & ".DELETE"
		Public Const List As String = ClassName & ".LIST"
		Public Const [Select] As String = ClassName & ".SELECT"

#End Region

		Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
			End Get
		End Property

		Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property

		Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
			Get
				' Built from the runtime type name, so it stays in step with a class rename even
				' if ClassName is not updated.
				Return FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
			Dim hash As New Hashtable

			AddBasicActionsToHashTable(hash, Me, includeSubActions)


			' The block is empty, so the flag matters only inside AddBasicActionsToHashTable.
			If includeSubActions Then


			End If

			Return hash
		End Function

		Private m_displayList As Display.Keys.SwitchSpeedDialGroup.DisplayList
		Public ReadOnly Property DisplayList As Display.Keys.SwitchSpeedDialGroup.DisplayList
			Get
				' Built on the first read and reused afterwards, so one instance always returns
				' the same DisplayList.
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.SwitchSpeedDialGroup.DisplayList
				End If

				Return m_displayList
			End Get
		End Property

	End Class
End Namespace
