' Holds two action-key classes with the same shape, one for equipment report categories and one
' for warehouses. Each has seven string constants formed as the class name plus an operation
' suffix, and key properties that return those constants for IActionBasic. Each also has a display
' name taken from the runtime type and a lazily created display-key list. GetAllActions in each
' fills a new Hashtable through ActionBase.AddBasicActionsToHashTable and registers no extra
' sub-actions. The DisplayList property is independent of GetAllActions; it is built on first read
' and reused for the life of the instance.
Imports Unique.CoreBase.ActionBase

Namespace Actions
	Public Class EquipmentReportCategory
		Implements Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic

		''' <summary>
		''' All keys share this prefix, but the literals below repeat it rather than build on it. A
		''' rename must update every one of them.
		''' </summary>
		Public Const ClassName As String = "EquipmentReportCategory"
		Public Const Insert As String = "EquipmentReportCategory.INSERT"
		''' <summary>
		''' Three segments, sharing its first two with Insert ("EquipmentReportCategory.INSERT").
		''' The two constants must stay distinct.
		''' </summary>
		Public Const InsertBegin As String = "EquipmentReportCategory.INSERT.BEGIN"
		Public Const Update As String = "EquipmentReportCategory.UPDATE"
		Public Const Delete As String = "EquipmentReportCategory.DELETE"
		Public Const List As String = "EquipmentReportCategory.LIST"
		Public Const [Select] As String = "EquipmentReportCategory.SELECT"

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
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
			Dim tbl As New Hashtable

			' Fully qualified call to the same helper the imported ActionBase names. It passes Me,
			' which carries the six key properties above.
			Unique.CoreBase.ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions)
			If includeSubActions Then
			End If

			Return tbl
		End Function

		''' <summary>
		''' Cache for the display-key list. It stays Nothing until DisplayList is first read.
		''' </summary>
		Private m_displayList As Display.Keys.EquipmentReportCategory.DisplayList
		Public ReadOnly Property DisplayList() As Display.Keys.EquipmentReportCategory.DisplayList
			Get
				' Lazy creation: the first read builds the list, and every later read on this
				' instance returns that same object.
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.EquipmentReportCategory.DisplayList
				End If
				Return m_displayList
			End Get
		End Property

	End Class

	Public Class Warehouse
		Implements Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic

		''' <summary>
		''' Warehouse keys mirror EquipmentReportCategory and differ only in the prefix, e.g.
		''' "Warehouse.UPDATE".
		''' </summary>
		Public Const ClassName As String = "Warehouse"
		Public Const Insert As String = "Warehouse.INSERT"
		Public Const InsertBegin As String = "Warehouse.INSERT.BEGIN"
		Public Const Update As String = "Warehouse.UPDATE"
		Public Const Delete As String = "Warehouse.DELETE"
		Public Const List As String = "Warehouse.LIST"
		Public Const [Select] As String = "Warehouse.SELECT"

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
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
			Dim tbl As New Hashtable

			' Builds the basic actions into a table created fresh for this call.
			Unique.CoreBase.ActionBase.AddBasicActionsToHashTable(tbl, Me, includeSubActions)
			If includeSubActions Then
			End If

			Return tbl
		End Function

		''' <summary>
		''' Per-instance cache for the warehouse display-key list, filled on the first read of
		''' DisplayList.
		''' </summary>
		Private m_displayList As Display.Keys.Warehouse.DisplayList
		Public ReadOnly Property DisplayList() As Display.Keys.Warehouse.DisplayList
			Get
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.Warehouse.DisplayList
				End If
				Return m_displayList
			End Get
		End Property

	End Class
End Namespace
