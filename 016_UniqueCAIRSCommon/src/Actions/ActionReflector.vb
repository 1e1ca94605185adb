' Resolves an action key to its ExecutionFlags by turning the key's root into an action class
' name, finding that class by reflection and reading the flags from the class's action table.
' GetActionExecutionFlags runs GetActionExecutionClass and then GetActionExecutionSettings, and
' both cache their results in shared hashtables, each guarded by its own lock. Other members list
' every action or class found in this assembly's first module and in CoreBase. AddBasic and
' AddAssoc fill an action class's hashtable with ExecutionFlags for its standard keys.
Imports System.Reflection

Namespace Actions
	Public Class ActionReflector
		''' <summary>
		''' Class instances keyed by class name; filled one at a time by GetActionExecutionClass or
		''' rebuilt wholesale by GetAllRootActions.
		''' </summary>
		Private Shared m_hstActionClasses As Hashtable
		''' <summary>
		''' Set only by GetAllRootActions, so a table partly filled by lazy lookups still gets a
		''' full load on the first listing.
		''' </summary>
		Private Shared m_allActionClassesLoaded As Boolean
		''' <summary>
		''' Flags keyed by full action key; nothing in this class removes entries, so flags read
		''' once are reused for every later call.
		''' </summary>
		Private Shared m_hstExecutionFlags As Hashtable
		Private Shared ObjHashFlagLock As New Object
		Private Shared ObjHashClassLock As New Object

		Public Shared Function GetActionExecutionFlags(ByVal p_modelState As Unique.Utilities.ModelState) As ExecutionFlags
			' This model-state marker skips reflection entirely and grants BaseUsers only.
			If p_modelState.HashTable.ContainsKey("Core.Base.Component") Then
				Return New ExecutionFlags(p_modelState.ActionKey, Execute.BaseUsers)
			End If
			Dim sAction As String
			Dim sModel As String
			sAction = p_modelState.ActionKey
			' The root of the action key is used directly as the action class name.
			sModel = ActionParser.GetRootAction(sAction)
			Try
				Dim aClass As CoreBase.ActionBase.IActionClass
				Dim eFlags As ExecutionFlags
				aClass = ActionReflector.GetActionExecutionClass(sModel)
				eFlags = GetActionExecutionSettings(aClass, sAction)
				Return eFlags
			Catch ex As Exception
				Throw New Exception("The system cannot perform the specified action, " & sAction, ex)
			End Try
		End Function

		Public Shared Function GetActionExecutionClass(ByVal className As String) As CoreBase.ActionBase.IActionClass
			Dim aClass As CoreBase.ActionBase.IActionClass
			SyncLock ObjHashClassLock
				If m_hstActionClasses Is Nothing Then
					m_hstActionClasses = New Hashtable
				End If
				' A Nothing result is stored before the check below, so later calls for the same
				' name throw from the cache without reflecting again.
				If m_hstActionClasses.Contains(className) Then
					aClass = CType(m_hstActionClasses.Item(className), CoreBase.ActionBase.IActionClass)
				Else
					aClass = GetActionClassByName(className)
					m_hstActionClasses.Add(className, aClass)
				End If
				If aClass Is Nothing Then
					Throw New Exception("The action class, " & className & " was not found.")
				End If
			End SyncLock
			Return aClass
		End Function

		Public Shared Function GetActionExecutionSettings(ByVal actionClass As CoreBase.ActionBase.IActionClass, ByVal actionKey As String) As ExecutionFlags
			Dim hstFlags As Hashtable
			' The class's full action table is built on every call, even when the key is already
			' cached.
			hstFlags = actionClass.GetAllActions(True)
			If m_hstExecutionFlags Is Nothing Then
				m_hstExecutionFlags = New Hashtable
			End If
			Dim oFlags As ExecutionFlags
			SyncLock ObjHashFlagLock
				' The cache is keyed by action key alone, so the first flags stored for a key are
				' returned later whichever class is passed.
				If m_hstExecutionFlags.Contains(actionKey) = True Then
					oFlags = CType(m_hstExecutionFlags.Item(actionKey), ExecutionFlags)
				Else
					If hstFlags.Contains(actionKey) Then
						oFlags = CType(hstFlags.Item(actionKey), ExecutionFlags)
					Else
						' Unknown keys are not cached, so each later call checks the class table
						' again.
						Throw New Exception("The action key, " & actionKey & " was not found.")
					End If

					m_hstExecutionFlags.Add(actionKey, oFlags)
				End If
			End SyncLock
			Return oFlags
		End Function

		Public Shared Function GetAllRootActions() As ArrayList
			Dim sData As String
			Dim alReturn As New ArrayList
			Dim alClasses As ArrayList
			SyncLock ObjHashClassLock
				' Replaces any lazily built table with fresh instances of every type; two types
				' sharing a Name make Hashtable.Add raise.
				If m_allActionClassesLoaded = False Then
					Dim alTypes As List(Of Type)
					alTypes = ReturnAllActionSchemaClassTypes()
					m_hstActionClasses = New Hashtable
					For Each oType As Type In alTypes
						m_hstActionClasses.Add(oType.Name, CType(Activator.CreateInstance(oType), CoreBase.ActionBase.IActionClass))
					Next
					m_allActionClassesLoaded = True
				End If
				' The values are copied under the lock so that the action tables can be enumerated
				' after it is released.
				alClasses = New ArrayList(m_hstActionClasses.Values)
			End SyncLock
			For Each aClass As CoreBase.ActionBase.IActionClass In alClasses
				Dim hst As Hashtable
				hst = aClass.GetAllActions(False)
				For Each sData In hst.Keys
					alReturn.Add(sData)
				Next
			Next
			' Keys from all classes are merged without removing duplicates and then sorted
			' alphabetically.
			alReturn.Sort()
			Return alReturn
		End Function

		Public Shared Function GetAllActions() As ArrayList
			Dim alReturn As New ArrayList
			Dim alTypes As List(Of Type)
			alTypes = ReturnAllActionSchemaClassTypes()
			For Each oType As Type In alTypes
				Dim aClass As CoreBase.ActionBase.IActionClass
				aClass = CType(Activator.CreateInstance(oType), CoreBase.ActionBase.IActionClass)
				Dim afld() As FieldInfo
				' GetFields with no binding flags returns public fields, both static and instance,
				' and each field's value is added as an action.
				afld = oType.GetFields
				Dim iFieldCount As Integer

				For iFieldCount = 0 To afld.Length - 1
					alReturn.Add(afld(iFieldCount).GetValue(aClass))
				Next
			Next

			' ArrayList.Sort needs every value to be comparable with the others, so fields of
			' mixed types make it throw.
			alReturn.Sort()
			Return alReturn
		End Function

		Private Shared Function ReturnAllActionSchemaClassTypes() As List(Of Type)
			Dim objReflector As New Unique.Utilities.ReflectionHelper
			Dim aMods() As [Module]
			Dim alTypes As List(Of Type)
			Dim alTypes2 As List(Of Type)
			' Only the first module of the executing assembly is searched, and the CoreBase types
			' are appended after the local ones.
			aMods = [Assembly].GetExecutingAssembly.GetModules(False)
			alTypes = objReflector.ReturnAllClassTypesMatchingInterfaceInModule(aMods(0), GetType(CoreBase.ActionBase.IActionClass).Name)
			alTypes2 = Unique.CoreBase.ActionBase.ActionReflector.ReturnAllActionSchemaClassTypes
			alTypes.AddRange(alTypes2)
			Return alTypes
		End Function

		''' <summary>
		''' The local assembly is searched first, and CoreBase is used only when no local class
		''' implements IActionClass under that name.
		''' </summary>
		Private Shared Function GetActionClassByName(ByVal className As String) As CoreBase.ActionBase.IActionClass
			Dim objReflector As New Unique.Utilities.ReflectionHelper
			Dim aMods() As [Module]
			Dim aType As Type
			aMods = [Assembly].GetExecutingAssembly.GetModules(False)
			aType = objReflector.ReturnClassByInterfaceAndName(aMods(0), GetType(CoreBase.ActionBase.IActionClass).Name, className)
			If aType Is Nothing Then
				Return Unique.CoreBase.ActionBase.ActionReflector.GetActionClassByName(className)
			Else
				If aType Is Nothing Then
					Return Nothing
				Else
					Return CType(Activator.CreateInstance(aType), CoreBase.ActionBase.IActionClass)
				End If
			End If
		End Function

		''' <summary>
		''' Unlike the cached lookups, this creates new instances on every call.
		''' </summary>
		Public Shared Function GetAllActionClasses() As List(Of CoreBase.ActionBase.IActionClass)
			Dim alTypes As List(Of Type)
			alTypes = ReturnAllActionSchemaClassTypes()
			Dim alReturn As New List(Of CoreBase.ActionBase.IActionClass)

			For Each oType As Type In alTypes
				Dim aClass As CoreBase.ActionBase.IActionClass
				aClass = CType(Activator.CreateInstance(oType), CoreBase.ActionBase.IActionClass)
				alReturn.Add(aClass)
			Next
			Return alReturn
		End Function
	End Class

	Public Class AddBasic
		''' <summary>
		''' In VB a Nothing string equals String.Empty, so blank and Nothing keys are both skipped;
		''' a duplicate key makes Hashtable.Add raise.
		''' </summary>
		Public Shared Sub AddActionToHashTable(ByVal hstActions As Hashtable, ByVal actionKey As String, ByVal ParamArray executionOptions() As Execute)
			If actionKey <> String.Empty Then
				hstActions.Add(actionKey, New ExecutionFlags(actionKey, executionOptions))
			End If
		End Sub

		''' <summary>
		''' Registers the five CRUD keys, and InsertBeginKey when requested, each with AllUsers,
		''' SMUser and SMAdmin.
		''' </summary>
		Public Shared Sub AddBasicActionsToHashTable(ByVal hstActions As Hashtable, ByVal basicActions As CoreBase.ActionBase.IActionBasic, ByVal includeSubActions As Boolean)
			AddActionToHashTable(hstActions, basicActions.InsertKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
			AddActionToHashTable(hstActions, basicActions.SelectKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
			AddActionToHashTable(hstActions, basicActions.DeleteKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
			AddActionToHashTable(hstActions, basicActions.ListKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
			AddActionToHashTable(hstActions, basicActions.UpdateKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
			If includeSubActions = True Then
				AddActionToHashTable(hstActions, basicActions.InsertBeginKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
			End If
		End Sub

		''' <summary>
		''' A single key with the same three flags that AddBasicActionsToHashTable uses.
		''' </summary>
		Public Shared Sub AddActionStandard(ByVal hstActions As Hashtable, ByVal actionKey As String)
			If actionKey <> String.Empty Then
				hstActions.Add(actionKey, New ExecutionFlags(actionKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin))
			End If
		End Sub

		''' <summary>
		''' Same keys as AddBasicActionsToHashTable, but grants BaseUsers where that method grants
		''' SMUser.
		''' </summary>
		Public Shared Sub AddCoreBasicActionsToHashTable(ByVal hstActions As Hashtable, ByVal basicActions As CoreBase.ActionBase.IActionBasic, ByVal includeSubActions As Boolean)
			AddActionToHashTable(hstActions, basicActions.InsertKey, Execute.AllUsers, Execute.BaseUsers, Execute.SMAdmin)
			AddActionToHashTable(hstActions, basicActions.SelectKey, Execute.AllUsers, Execute.BaseUsers, Execute.SMAdmin)
			AddActionToHashTable(hstActions, basicActions.DeleteKey, Execute.AllUsers, Execute.BaseUsers, Execute.SMAdmin)
			AddActionToHashTable(hstActions, basicActions.ListKey, Execute.AllUsers, Execute.BaseUsers, Execute.SMAdmin)
			AddActionToHashTable(hstActions, basicActions.UpdateKey, Execute.AllUsers, Execute.BaseUsers, Execute.SMAdmin)
			If includeSubActions = True Then
				AddActionToHashTable(hstActions, basicActions.InsertBeginKey, Execute.AllUsers, Execute.BaseUsers, Execute.SMAdmin)
			End If
		End Sub
	End Class


	''' <summary>
	''' Each method registers one association's select and update keys with AllUsers, SMUser and
	''' SMAdmin through AddBasic, so blank keys are skipped there too.
	''' </summary>
	Public Class AddAssoc
		Public Shared Sub AddOrganizationAssocActionsToHashTable(ByVal hstActions As Hashtable, ByVal OrganizationAssocActions As IActionOrganizationAssociation)
			AddBasic.AddActionToHashTable(hstActions, OrganizationAssocActions.SelectOrganizationAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
			AddBasic.AddActionToHashTable(hstActions, OrganizationAssocActions.UpdateOrganizationAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
		End Sub

		Public Shared Sub AddProfileAssocActionsToHashTable(ByVal hstActions As Hashtable, ByVal ProfileAssocActions As IActionProfileAssociation)
			AddBasic.AddActionToHashTable(hstActions, ProfileAssocActions.SelectProfileAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
			AddBasic.AddActionToHashTable(hstActions, ProfileAssocActions.UpdateProfileAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
		End Sub

		Public Shared Sub AddSiteAssocActionsToHashTable(ByVal hstActions As Hashtable, ByVal siteAssocActions As IActionSiteAssociation)
			AddBasic.AddActionToHashTable(hstActions, siteAssocActions.SelectSiteAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
			AddBasic.AddActionToHashTable(hstActions, siteAssocActions.UpdateSiteAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
		End Sub

		Public Shared Sub AddSwitchAssocActionsToHashTable(ByVal hstActions As Hashtable, ByVal switchAssocActions As IActionSwitchAssociation)
			AddBasic.AddActionToHashTable(hstActions, switchAssocActions.SelectSwitchAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
			AddBasic.AddActionToHashTable(hstActions, switchAssocActions.UpdateSwitchAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
		End Sub

		Public Shared Sub AddWorkCenterAssocActionsToHashTable(ByVal hstActions As Hashtable, ByVal WorkCenterAssocActions As IActionWorkCenterAssociation)
			AddBasic.AddActionToHashTable(hstActions, WorkCenterAssocActions.SelectWorkCenterAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
			AddBasic.AddActionToHashTable(hstActions, WorkCenterAssocActions.UpdateWorkCenterAssociationKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
		End Sub

	End Class

End Namespace
