' Declares action keys for billing report configuration: the full basic set plus two sub-actions.
' One generates report bytes under the list operation, and one copies a configuration under
' insert. The basic keys go through IActionBasic. The sub-action keys have their own properties
' and enter the action table only when GetAllActions is called with includeSubActions True. Two
' display-key objects, one for listing and one for insert/update, are each created lazily and
' cached per instance.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase

Namespace Actions
	Public Class BillingReportConfiguration
		Implements IActionClass, IActionBasic

		Public Const ClassName As String = "BillingReportConfiguration"
		Public Const Insert As String = "BillingReportConfiguration.INSERT"
		Public Const InsertBegin As String = "BillingReportConfiguration.INSERT.BEGIN"
		Public Const Update As String = "BillingReportConfiguration.UPDATE"
		Public Const Delete As String = "BillingReportConfiguration.DELETE"
		Public Const List As String = "BillingReportConfiguration.LIST"
		Public Const [Select] As String = "BillingReportConfiguration.SELECT"
		''' <summary>
		''' Sub-action under LIST: "BillingReportConfiguration.LIST" plus ".GenerateReportBytes".
		''' </summary>
		Public Const GenerateReportBytes As String = "BillingReportConfiguration.LIST.GenerateReportBytes"
		''' <summary>
		''' Sub-action under INSERT, following the same pattern with ".Copy".
		''' </summary>
		Public Const Copy As String = "BillingReportConfiguration.INSERT.Copy"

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

			ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions) ' This could be configurable if deemed necessary
			' Both sub-actions are registered only on request, each for client, server and service
			' execution. With False, the table holds only the basic actions.
			If includeSubActions Then
				ActionBase.AddActionToHashTable(tbl, GenerateReportBytes, New Execute() {Execute.Client, Execute.Server, Execute.Service})
				ActionBase.AddActionToHashTable(tbl, Copy, New Execute() {Execute.Client, Execute.Server, Execute.Service})
			End If

			Return tbl
		End Function

		''' <summary>
		''' Cache for the list display keys, independent of the insert/update cache below.
		''' </summary>
		Private m_displayList As Display.Keys.BillingReportConfiguration.DisplayList
		Public ReadOnly Property DisplayList As Display.Keys.BillingReportConfiguration.DisplayList
			Get
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.BillingReportConfiguration.DisplayList
				End If
				Return m_displayList
			End Get
		End Property
		''' <summary>
		''' Separate cache for the insert/update display keys. Reading DisplayList does not create
		''' it.
		''' </summary>
		Private m_displayInsertUpdate As Display.Keys.BillingReportConfiguration.DisplayInsertUpdate
		Public ReadOnly Property DisplayInsertUpdate As Display.Keys.BillingReportConfiguration.DisplayInsertUpdate
			Get
				If m_displayInsertUpdate Is Nothing Then
					m_displayInsertUpdate = New Display.Keys.BillingReportConfiguration.DisplayInsertUpdate
				End If
				Return m_displayInsertUpdate
			End Get
		End Property
		''' <summary>
		''' Accessors outside the interfaces that return the two sub-action constants.
		''' </summary>
		Public ReadOnly Property GenerateReportBytesKey As String
			Get
				Return GenerateReportBytes
			End Get
		End Property
		Public ReadOnly Property CopyKey As String
			Get
				Return Copy
			End Get
		End Property

	End Class
End Namespace
