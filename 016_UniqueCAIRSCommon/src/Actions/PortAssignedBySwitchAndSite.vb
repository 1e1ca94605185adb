' Defines the action keys for this action group as compile-time string constants and returns them
' through the IActionBasic key properties. Each key is the class name with a shared suffix from
' CommonConstants appended. GetAllActions creates a new Hashtable and passes it, together with
' this instance, to AddBasic.AddBasicActionsToHashTable to fill. It adds no keys of its own beyond
' the six basic ones.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions


	''' <summary>
	''' Class for Actions ID and keys
	''' </summary>
	Public Class PortAssignedBySwitchAndSite
		Implements IActionClass, IActionBasic
		''' <summary>
		''' Every key below begins with this text, so renaming it changes all of them. Because these
		''' are Const values, the strings are compiled into any assembly that uses them, and that
		''' code must be rebuilt to see a change.
		''' </summary>
		Public Const ClassName As String = "PortAssignedBySwitchAndSite"

		Public Const Insert As String = ClassName & CommonConstants.INSERT_EXECUTE
		''' <summary>
		''' InsertBegin is the full Insert key with BEGIN_SUFFIX appended, so it always begins with
		''' the Insert key.
		''' </summary>
		Public Const InsertBegin As String = Insert & CommonConstants.BEGIN_SUFFIX
		Public Const Update As String = ClassName & CommonConstants.UPDATE_EXECUTE
		Public Const Delete As String = ClassName & CommonConstants.DELETE_EXECUTE
		Public Const List As String = ClassName & CommonConstants.LIST
		Public Const [Select] As String = ClassName & CommonConstants.SELECT_EXECUTE

#Region "IActionClass Implementation"
		Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
			End Get
		End Property

		Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property

		Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
			Get
				' GetType returns the runtime type, so a subclass would report its own formatted
				' name rather than this class's name.
				Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
			End Get
		End Property
#End Region

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			' A new table is made on every call, so a caller can change the returned table without
			' affecting later calls.
			Dim actionList As New Hashtable()
			AddBasic.AddBasicActionsToHashTable(actionList, Me, includeSubActions)
			Return actionList
		End Function


	End Class

End Namespace
