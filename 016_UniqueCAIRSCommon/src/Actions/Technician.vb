' Declares the full basic set of action keys for technicians, plus a lazily built display-key
' list. The key properties return the constants for IActionBasic. GetAllActions builds its table
' through ActionBase.AddBasicActionsToHashTable. Requesting sub-actions adds nothing further in
' this class.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase

Namespace Actions
	Public Class Technician
		Implements IActionClass, IActionBasic

		''' <summary>
		''' Every key below starts with this prefix followed by the operation, e.g.
		''' "Technician.DELETE".
		''' </summary>
		Public Const ClassName As String = "Technician"
		Public Const Insert As String = "Technician.INSERT"
		Public Const InsertBegin As String = "Technician.INSERT.BEGIN"
		Public Const Update As String = "Technician.UPDATE"
		Public Const Delete As String = "Technician.DELETE"
		Public Const List As String = "Technician.LIST"
		Public Const [Select] As String = "Technician.SELECT"

		'--------------------------------------------------
		Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property
		Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property
		Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property
		Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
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
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim tbl As New Hashtable

			' includeSubActions is forwarded unchanged to the helper.
			ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions) ' This could be configurable if deemed necessary
			If includeSubActions Then
			End If

			Return tbl
		End Function

		''' <summary>
		''' Cache for the technician display-key list.
		''' </summary>
		Private m_displayList As Display.Keys.Technician.DisplayList
		Public ReadOnly Property DisplayList() As Display.Keys.Technician.DisplayList
			Get
				' The first read creates the list; later reads on this instance return the same
				' one.
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.Technician.DisplayList
				End If
				Return m_displayList
			End Get
		End Property

	End Class
End Namespace
