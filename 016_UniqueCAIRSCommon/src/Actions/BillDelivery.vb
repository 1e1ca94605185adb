' Declares the action keys for bill delivery, which supports listing and updating plus a detail
' listing. The interface key properties return List and Update, and String.Empty for the rest. The
' extra ListDetail key has its own ListDetailKey property outside IActionBasic. It reaches the
' action table only when GetAllActions is asked for sub-actions. A display-key list is created
' lazily on first use.
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase

Namespace Actions
	Public Class BillDelivery
		Implements IActionClass, IActionBasic
		Public Const ClassName As String = "BillDelivery"
		Public Const Update As String = "BillDelivery.UPDATE"
		Public Const List As String = "BillDelivery.LIST"
		''' <summary>
		''' Extends the List key with a ".Detail" segment: "BillDelivery.LIST.Detail".
		''' </summary>
		Public Const ListDetail As String = "BillDelivery.LIST.Detail"
		''' <summary>
		''' Not part of any implemented interface, so callers need a BillDelivery reference to reach
		''' it.
		''' </summary>
		Public ReadOnly Property ListDetailKey As String
			Get
				Return ListDetail
			End Get
		End Property
		'-------------------------------------------------
		Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
			Get
				Return String.Empty
			End Get
		End Property
		Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
			Get
				Return String.Empty
			End Get
		End Property
		'---------------------------------------------
		Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
			Get
				Return List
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
		'----------------------
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			Dim tbl As New Hashtable

			ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions) ' This could be configurable if deemed necessary
			If includeSubActions Then
				' Registered after the basic actions for client, server and service. When
				' includeSubActions is False, ListDetail is absent from the returned table.
				ActionBase.AddActionToHashTable(tbl, ListDetail, New Execute() {Execute.Client, Execute.Server, Execute.Service})
			End If

			Return tbl
		End Function

		Private m_displayList As Display.Keys.BillDelivery.DisplayList
		Public ReadOnly Property DisplayList As Display.Keys.BillDelivery.DisplayList
			Get
				' Created on first read and kept for later reads on this instance.
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.BillDelivery.DisplayList
				End If
				Return m_displayList
			End Get
		End Property

	End Class
End Namespace
