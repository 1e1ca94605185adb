''' <summary>
''' Pairs an insert-begin key with a save key for one sync action, and keeps a shared table of these
''' pairs keyed by action name. The lookup property calls BuildList whenever the table is empty,
''' then returns Nothing for a name the table lacks. Add records each name in both the list and the
''' table, skips debug-only entries unless a debugger is attached, and throws on a duplicate name.
''' </summary>
Public Class SwitchSyncProjectActions
	Private m_InsertBegin As String
	Private m_Save As String

	Public ReadOnly Property InsertBeginActionKey() As String
		Get
			Return m_InsertBegin
		End Get
	End Property

	Public ReadOnly Property SaveActionKey() As String
		Get
			Return m_Save
		End Get
	End Property

	Public Sub New(ByVal InsertBeginActionKey As String, ByVal SaveActionKey As String)
		m_InsertBegin = InsertBeginActionKey
		m_Save = SaveActionKey
	End Sub

	Private Shared m_lst As New ArrayList
	Private Shared m_hst As New Hashtable

	Public Shared ReadOnly Property ActionProperty(ByVal ActionClassName As String) As SwitchSyncProjectActions
		Get
			If m_hst Is Nothing OrElse m_hst.Count = 0 Then BuildList()
			Return CType(m_hst.Item(ActionClassName), SwitchSyncProjectActions)
		End Get
	End Property

	Private Shared Sub BuildList()

	End Sub

	Private Shared Sub Add(ByVal SwitchSyncActionKey As String, ByVal InsertBeginActionKey As String, ByVal SaveActionKey As String, Optional ByVal debugMode As Boolean = False)
		If (Not debugMode) OrElse Diagnostics.Debugger.IsAttached Then
			m_lst.Add(SwitchSyncActionKey)

			Dim _action As New SwitchSyncProjectActions(InsertBeginActionKey, SaveActionKey)
			m_hst.Add(SwitchSyncActionKey, _action)
		End If
	End Sub

End Class
