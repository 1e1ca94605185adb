' Publishes the action keys for the switch speed dial group view and registers them with the
' shared action code. The six basic keys come from ClassName plus a verb suffix and are read
' through IActionBasic when GetAllActions passes Me to AddBasicActionsToHashTable. Three more
' keys, a sync key under Update and two selects under Select, are added only when sub-actions are
' requested. DisplayList supplies a display-key object made on first read.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.StringManip
Imports Unique.CoreBase.ActionBase.AddBasic

Namespace Actions
	Public Class SwitchSpeedDialGroupView
		Implements IActionClass
		Implements IActionBasic

#Region "Constants"
		Public Const ClassName As String = "SwitchSpeedDialGroupView"

		Public Const Insert As String = ClassName & ".INSERT"
		Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
		Public Const Update As String = ClassName & ".UPDATE"
		Public Const Delete As String = ClassName & ".DELETE"
		Public Const List As String = ClassName & ".LIST"
		Public Const [Select] As String = ClassName & ".SELECT"

		''' <summary>
		''' Upper-case suffix: "SwitchSpeedDialGroupView.UPDATE.PERFORMSYNC".
		''' </summary>
		Public Const PerformSync As String = Update & ".PERFORMSYNC"
		''' <summary>
		''' Gives "SwitchSpeedDialGroupView.SELECT.SWITCHSPEEDDIALGROUPMEMBER". Inside this class,
		''' this constant and the next one shadow the Actions classes of the same names, so code
		''' here must qualify those classes to reach them.
		''' </summary>
		Public Const SwitchSpeedDialGroupMember As String = [Select] & ".SWITCHSPEEDDIALGROUPMEMBER"
		''' <summary>
		''' Gives "SwitchSpeedDialGroupView.SELECT.SWITCHSPEEDDIALGROUP".
		''' </summary>
		Public Const SwitchSpeedDialGroup As String = [Select] & ".SWITCHSPEEDDIALGROUP"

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
				Return FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
			Dim hash As New Hashtable

			' The basic keys are requested first, whatever the flag's value.
			AddBasicActionsToHashTable(hash, Me, includeSubActions)


			If includeSubActions Then

				' These three keys use the same Client, Server and Database Execute list.
				AddActionToHashTable(hash, PerformSync, New Execute() {Execute.Client, Execute.Server, Execute.Database})
				AddActionToHashTable(hash, SwitchSpeedDialGroupMember, New Execute() {Execute.Client, Execute.Server, Execute.Database})
				AddActionToHashTable(hash, SwitchSpeedDialGroup, New Execute() {Execute.Client, Execute.Server, Execute.Database})
			End If

			Return hash
		End Function

        Private m_displayList As Display.Keys.SwitchSpeedDialGroupView.DisplayList
        Public ReadOnly Property DisplayList As Display.Keys.SwitchSpeedDialGroupView.DisplayList
            Get
                ' Built on the first read and then cached, so every reader of this instance shares
                ' one DisplayList.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.SwitchSpeedDialGroupView.DisplayList
                End If

                Return m_displayList
            End Get
        End Property

	End Class
End Namespace
