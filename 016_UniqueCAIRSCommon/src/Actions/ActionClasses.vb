' Defines the action keys for seven groups: email templates, work order hold and cancel,
' external-system sync with its field maps and field defaults, and framework orders. Each class
' holds its keys as string constants of the form "ClassName.VERB" and hands them out through the
' IActionBasic getters, where an empty string marks an action the group lacks. GetAllActions
' builds a new Hashtable and passes the instance itself to AddBasic.AddBasicActionsToHashTable,
' which reads those getters, and then adds any sub-actions the group has. Four classes also carry
' a display list object that is created on first use and kept per instance.
Namespace Actions

#Region "ClassName: EmailTemplate"
	''' <summary>
	''' Action keys for email templates. Only update, list and select exist. The empty insert,
	''' delete and insert-begin keys are skipped by AddBasic.AddActionToHashTable, so those actions
	''' are never registered and looking one up fails with "not found".
	''' </summary>
	Public Class EmailTemplate
		Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic
		''' <summary>
		''' Every key below starts with this name. ActionReflector finds classes by name, so
		''' renaming either side can break that lookup.
		''' </summary>
		Public Const ClassName As String = "EmailTemplate"
		''' <summary>
		''' Each key is written out as a literal rather than built from ClassName. Renaming
		''' ClassName alone therefore leaves the keys unchanged, so the two prefixes have to be kept
		''' in step by hand.
		''' </summary>
		Public Const Update As String = "EmailTemplate.UPDATE"
		Public Const List As String = "EmailTemplate.LIST"
		''' <summary>
		''' Select is a Visual Basic keyword, so the constant name is bracketed; callers write
		''' EmailTemplate.Select and get "EmailTemplate.SELECT".
		''' </summary>
		Public Const [Select] As String = "EmailTemplate.SELECT"

		''' <summary>
		''' An empty key means "no such action" for this group. AddActionToHashTable drops it
		''' instead of registering it.
		''' </summary>
		Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				Return String.Empty
			End Get
		End Property

		''' <summary>
		''' InsertBeginKey is empty and the If in GetAllActions adds nothing, so passing True or
		''' False to GetAllActions yields the same keys for this group.
		''' </summary>
		Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
			Get
				Return String.Empty
			End Get
		End Property

		Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
			Get
				Return String.Empty
			End Get
		End Property

		Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
			Get
				' The getters return the public constants, so code that compares a requested key
				' with EmailTemplate.List sees the same string that GetAllActions registers.
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		''' <summary>
		''' The shown group name comes from the type name, so renaming the class changes what users
		''' see.
		''' </summary>
		Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
			Get
				' GetType is evaluated on the live object. Here the text comes from
				' "EmailTemplate", but a derived class would report its own type name instead.
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		''' <summary>
		''' Builds a new table on every call. Hashtable.Add throws on duplicate keys, so two getters
		''' must never return the same non-empty key. With includeSubActions, InsertBeginKey is also
		''' tried, but it is empty here.
		''' </summary>
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
			' Because the table is new on every call, a caller may add to or remove from the
			' result without changing what the next call returns.
			Dim oHashTable As New Hashtable
			' The basic keys go in first. Anything added after this point must not repeat one of
			' them, since Hashtable.Add rejects a key that is already present.
			AddBasic.AddBasicActionsToHashTable(oHashTable, Me, includeSubActions)

			' The empty block is where this group's extra sub-action keys would be added;
			' WorkOrderExternalSystemSync shows the pattern with ListExternalFields.
			If includeSubActions = True Then
			End If

			Return oHashTable
		End Function

#Region " Display List Attributes "

		''' <summary>
		''' Stays Nothing until the DisplayList getter is first read; nothing else in the class
		''' assigns it.
		''' </summary>
		Private m_displayList As Display.Keys.EmailTemplate.DisplayList
		''' <summary>
		''' Created on first read and then reused for the life of this instance.
		''' </summary>
		Public ReadOnly Property DisplayList() As Display.Keys.EmailTemplate.DisplayList
			Get
				' Only the first read creates the object. Every later read returns the same
				' reference, so changes made through it remain visible on this EmailTemplate
				' instance.
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.EmailTemplate.DisplayList
				End If
				Return m_displayList
			End Get
		End Property

#End Region
	End Class
#End Region


#Region "ClassName: WorkOrderHold"

	''' <summary>
	''' Action keys for putting a work order on hold. Update is the only action. There is no display
	''' list.
	''' </summary>
	Public Class WorkOrderHold
		Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic
		''' <summary>
		''' ClassName equals the type name and matches the "WorkOrderHold." prefix of the key below.
		''' </summary>
		Public Const ClassName As String = "WorkOrderHold"
		''' <summary>
		''' Every other getter in this class is empty, so this is the only basic key the group can
		''' contribute.
		''' </summary>
		Public Const Update As String = "WorkOrderHold.UPDATE"


		Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				Return String.Empty
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
			Get
				Return String.Empty
			End Get
		End Property

		Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
			Get
				Return String.Empty
			End Get
		End Property

		''' <summary>
		''' Unlike EmailTemplate, ListKey and SelectKey are also empty here, so the hold group
		''' offers no list or select action.
		''' </summary>
		Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
			Get
				Return String.Empty
			End Get
		End Property

		Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
			Get
				Return String.Empty
			End Get
		End Property

		Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		''' <summary>
		''' The display name is derived the same way as in the other groups, here from the type name
		''' "WorkOrderHold" through FormatVariableNameForDisplay.
		''' </summary>
		Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
			Get
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		''' <summary>
		''' Follows the same steps as EmailTemplate.GetAllActions. includeSubActions matters only to
		''' AddBasicActionsToHashTable, because the If block below adds nothing.
		''' </summary>
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
			Dim oHashTable As New Hashtable
			AddBasic.AddBasicActionsToHashTable(oHashTable, Me, includeSubActions)
			If includeSubActions = True Then
			End If

			Return oHashTable
		End Function
	End Class

#End Region

#Region "ClassName: WorkOrderCancel"

	''' <summary>
	''' Action keys for cancelling a work order. Update is the only action, and every other basic
	''' key stays empty so it is not registered.
	''' </summary>
	Public Class WorkOrderCancel
		Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic
		''' <summary>
		''' Same shape as WorkOrderHold with only the prefix changed, so "WorkOrderHold.UPDATE" and
		''' "WorkOrderCancel.UPDATE" can sit in one combined table without clashing.
		''' </summary>
		Public Const ClassName As String = "WorkOrderCancel"
		Public Const Update As String = "WorkOrderCancel.UPDATE"

		Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				Return String.Empty
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
			Get
				Return String.Empty
			End Get
		End Property

		Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
			Get
				Return String.Empty
			End Get
		End Property

		Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
			Get
				Return String.Empty
			End Get
		End Property

		Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
			Get
				Return String.Empty
			End Get
		End Property

		''' <summary>
		''' UpdateKey is the only getter here that returns a non-empty value:
		''' "WorkOrderCancel.UPDATE".
		''' </summary>
		Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
			Get
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
			Dim oHashTable As New Hashtable
			AddBasic.AddBasicActionsToHashTable(oHashTable, Me, includeSubActions)
			If includeSubActions = True Then
			End If

			Return oHashTable
		End Function
	End Class

#End Region


#Region "ClassName: WorkOrderExternalSystemSync"

	''' <summary>
	''' Full set of basic actions for external-system sync, plus one extra list action for the
	''' external fields.
	''' </summary>
	Public Class WorkOrderExternalSystemSync
		Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic
		''' <summary>
		''' This is the first group in the file with all six basic constants filled, so every
		''' IActionBasic getter below returns a real key.
		''' </summary>
		Public Const ClassName As String = "WorkOrderExternalSystemSync"
		Public Const Insert As String = "WorkOrderExternalSystemSync.INSERT"
		''' <summary>
		''' Registered only when includeSubActions is True, through AddBasicActionsToHashTable.
		''' </summary>
		Public Const InsertBegin As String = "WorkOrderExternalSystemSync.INSERT.BEGIN"
		Public Const Update As String = "WorkOrderExternalSystemSync.UPDATE"
		Public Const Delete As String = "WorkOrderExternalSystemSync.DELETE"
		Public Const List As String = "WorkOrderExternalSystemSync.LIST"
		Public Const [Select] As String = "WorkOrderExternalSystemSync.SELECT"

		''' <summary>
		''' Registered only as a sub-action. GetAllRootActions asks with False and never lists it,
		''' while permission checks ask with True and accept it.
		''' </summary>
		Public Const ListExternalFields As String = "WorkOrderExternalSystemSync.LIST.ExternalFields"

		Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property

		''' <summary>
		''' InsertBeginKey is non-empty here, so unlike the three groups above, the result of
		''' GetAllActions changes with includeSubActions.
		''' </summary>
		Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
			End Get
		End Property

		Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property

		''' <summary>
		''' List is a prefix of ListExternalFields ("...LIST" against "...LIST.ExternalFields"). As
		''' whole strings they differ, so both fit in one Hashtable.
		''' </summary>
		Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
			Get
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		''' <summary>
		''' Works in two stages: first the basic keys through AddBasicActionsToHashTable, then, only
		''' when includeSubActions is True, the extra list key. With False, neither InsertBegin nor
		''' ListExternalFields appears.
		''' </summary>
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
			Dim oHashTable As New Hashtable
			AddBasic.AddBasicActionsToHashTable(oHashTable, Me, includeSubActions)
			' Runs after the basic keys are already in the table. ListExternalFields differs from
			' all six basic constants, so it does not collide with any of them.
			If includeSubActions = True Then
				' Same roles as the basic actions: AllUsers, SMUser, SMAdmin.
				AddBasic.AddActionToHashTable(oHashTable, ListExternalFields, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
			End If

			Return oHashTable
		End Function


#Region " Display List Attributes "

		''' <summary>
		''' Uses the same lazy pattern as EmailTemplate: the field is Nothing until the DisplayList
		''' getter is first read, and the object is reused after that.
		''' </summary>
		Private m_displayList As Display.Keys.WorkOrderExternalSystemSync.DisplayList
		Public ReadOnly Property DisplayList() As Display.Keys.WorkOrderExternalSystemSync.DisplayList
			Get
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.WorkOrderExternalSystemSync.DisplayList
				End If
				Return m_displayList
			End Get
		End Property

#End Region
	End Class

#End Region


#Region "ClassName: WorkOrderExternalSystemSyncFieldMap"

	''' <summary>
	''' Full set of basic actions for the field map of external-system sync. It has no sub-actions
	''' beyond insert-begin.
	''' </summary>
	Public Class WorkOrderExternalSystemSyncFieldMap
		Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic
		''' <summary>
		''' The prefix "WorkOrderExternalSystemSyncFieldMap." extends the sync group's name, but its
		''' dot comes later. For example, "WorkOrderExternalSystemSyncFieldMap.LIST" and
		''' "WorkOrderExternalSystemSync.LIST" are different keys.
		''' </summary>
		Public Const ClassName As String = "WorkOrderExternalSystemSyncFieldMap"
		Public Const Insert As String = "WorkOrderExternalSystemSyncFieldMap.INSERT"
		Public Const InsertBegin As String = "WorkOrderExternalSystemSyncFieldMap.INSERT.BEGIN"
		Public Const Update As String = "WorkOrderExternalSystemSyncFieldMap.UPDATE"
		Public Const Delete As String = "WorkOrderExternalSystemSyncFieldMap.DELETE"
		Public Const List As String = "WorkOrderExternalSystemSyncFieldMap.LIST"
		Public Const [Select] As String = "WorkOrderExternalSystemSyncFieldMap.SELECT"


		Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
			End Get
		End Property

		Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property

		Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
			Get
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		''' <summary>
		''' The If block is empty, so the only difference between True and False is whatever
		''' AddBasicActionsToHashTable does with the non-empty InsertBegin key.
		''' </summary>
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
			Dim oHashTable As New Hashtable
			AddBasic.AddBasicActionsToHashTable(oHashTable, Me, includeSubActions)
			If includeSubActions = True Then
			End If

			Return oHashTable
		End Function


#Region " Display List Attributes "

		''' <summary>
		''' Each group has its own DisplayList type under Display.Keys, named after the group; this
		''' field holds the field-map one.
		''' </summary>
		Private m_displayList As Display.Keys.WorkOrderExternalSystemSyncFieldMap.DisplayList
		Public ReadOnly Property DisplayList() As Display.Keys.WorkOrderExternalSystemSyncFieldMap.DisplayList
			Get
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.WorkOrderExternalSystemSyncFieldMap.DisplayList
				End If
				Return m_displayList
			End Get
		End Property

#End Region
	End Class

#End Region


#Region "ClassName: WorkOrderExternalSystemSyncFieldDefault"

	''' <summary>
	''' Full set of basic actions for the field defaults of external-system sync. It has no extra
	''' sub-actions.
	''' </summary>
	Public Class WorkOrderExternalSystemSyncFieldDefault
		Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic
		''' <summary>
		''' Uses the same six-key layout as the field-map group; only the "FieldDefault" part of the
		''' prefix differs.
		''' </summary>
		Public Const ClassName As String = "WorkOrderExternalSystemSyncFieldDefault"
		Public Const Insert As String = "WorkOrderExternalSystemSyncFieldDefault.INSERT"
		Public Const InsertBegin As String = "WorkOrderExternalSystemSyncFieldDefault.INSERT.BEGIN"
		Public Const Update As String = "WorkOrderExternalSystemSyncFieldDefault.UPDATE"
		Public Const Delete As String = "WorkOrderExternalSystemSyncFieldDefault.DELETE"
		Public Const List As String = "WorkOrderExternalSystemSyncFieldDefault.LIST"
		Public Const [Select] As String = "WorkOrderExternalSystemSyncFieldDefault.SELECT"


		Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property

		Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
			End Get
		End Property

		Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property

		Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
			Get
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		''' <summary>
		''' Matches the field-map group: basic keys only, with includeSubActions affecting just the
		''' handling of InsertBegin inside AddBasicActionsToHashTable.
		''' </summary>
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
			Dim oHashTable As New Hashtable
			AddBasic.AddBasicActionsToHashTable(oHashTable, Me, includeSubActions)
			If includeSubActions = True Then
			End If

			Return oHashTable
		End Function


#Region " Display List Attributes "

		''' <summary>
		''' The display list belongs to each instance, so two
		''' WorkOrderExternalSystemSyncFieldDefault objects each build their own.
		''' </summary>
		Private m_displayList As Display.Keys.WorkOrderExternalSystemSyncFieldDefault.DisplayList
		Public ReadOnly Property DisplayList() As Display.Keys.WorkOrderExternalSystemSyncFieldDefault.DisplayList
			Get
				If m_displayList Is Nothing Then
					m_displayList = New Display.Keys.WorkOrderExternalSystemSyncFieldDefault.DisplayList
				End If
				Return m_displayList
			End Get
		End Property

#End Region

	End Class
#End Region


#Region "ClassName: FrameworkOrder"

	''' <summary>
	''' Full set of basic actions for framework orders. There is no display list and no extra
	''' sub-actions.
	''' </summary>
	Public Class FrameworkOrder
		Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic
		''' <summary>
		''' Has the full six-key set like the sync groups, but unlike them this class has no
		''' DisplayList property.
		''' </summary>
		Public Const ClassName As String = "FrameworkOrder"
		Public Const Insert As String = "FrameworkOrder.INSERT"
		Public Const InsertBegin As String = "FrameworkOrder.INSERT.BEGIN"
		Public Const Update As String = "FrameworkOrder.UPDATE"
		Public Const Delete As String = "FrameworkOrder.DELETE"
		Public Const List As String = "FrameworkOrder.LIST"
		Public Const [Select] As String = "FrameworkOrder.SELECT"


		Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				Return Delete
			End Get
		End Property

		''' <summary>
		''' InsertBegin is non-empty, so framework orders gain an insert-begin key whenever
		''' sub-actions are requested.
		''' </summary>
		Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
			Get
				Return InsertBegin
			End Get
		End Property

		Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
			Get
				Return Insert
			End Get
		End Property

		Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
			Get
				Return [Select]
			End Get
		End Property

		Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
			Get
				Return Update
			End Get
		End Property

		Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
			Get
				Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
			End Get
		End Property

		''' <summary>
		''' Registers only the basic actions. With includeSubActions True the table also gains
		''' InsertBegin, and with False it does not.
		''' </summary>
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
			Dim oHashTable As New Hashtable
			AddBasic.AddBasicActionsToHashTable(oHashTable, Me, includeSubActions)
			If includeSubActions = True Then
			End If

			Return oHashTable
		End Function
	End Class

#End Region


End Namespace
