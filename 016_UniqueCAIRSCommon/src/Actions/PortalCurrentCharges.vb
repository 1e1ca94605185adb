Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	''' <summary>
	''' Action keys for current and previous charges in the portal. All sub-action keys are built
	''' from List, so they change together if ClassName or CommonConstants.LIST changes.
	''' </summary>
	Public Class PortalCurrentCharges
		Implements IActionClass, IActionBasic

		Public Const ClassName As String = "PortalCurrentCharges"

		Public Const List As String = ClassName & CommonConstants.LIST

        Public Const GetBillSummaryDate As String = List & CommonConstants.PERIOD & "GetBillSummaryDate"
        Public Const GetAllPreviousCharges As String = List & CommonConstants.PERIOD & "GetAllPreviousCharges"
        Public Const GetCurrentCharges As String = List & CommonConstants.PERIOD & "GetCurrentCharges"

        ''' <summary>
        ''' The ForSMAllAcc and ForShowAll keys are separate from the base keys above, and each is
        ''' registered separately in GetAllActions.
        ''' </summary>
        Public Const GetAllPreviousChargesForSMAllAcc As String = List & CommonConstants.PERIOD & "GetAllPreviousChargesForSMAllAcc"
        Public Const GetCurrentChargesForSMAllAcc As String = List & CommonConstants.PERIOD & "GetCurrentChargesForSMAllAcc"
        ''' <summary>
        ''' The key suffix repeats this constant's name letter for letter. Changing the spelling
        ''' here changes the key text.
        ''' </summary>
        Public Const GetCurrentsChargesForShowAll As String = List & CommonConstants.PERIOD & "GetCurrentsChargesForShowAll"
        Public Const GetBillSummaryDateForShowAll As String = List & CommonConstants.PERIOD & "GetBillSummaryDateForShowAll"

#Region "IActionClass Implementation"
		''' <summary>
		''' The key used to delete data, this should be defined in the public interface of that action class
		''' </summary>
		Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				' ListKey is the only non-empty key property. Delete, insert-begin, insert, select
				' and update return empty strings.
				Return String.Empty
			End Get
		End Property

		''' <summary>
		''' The key used to get the begin object for insert 
		''' </summary>
		Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
			Get
				Return String.Empty
			End Get
		End Property

		''' <summary>
		''' The key used to insert data, this should be defined in the public interface of that action class
		''' </summary>
		Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
			Get
				Return String.Empty
			End Get
		End Property

		''' <summary>
		''' The key used to list out the data, this should be defined in the public interface of that action class
		''' </summary>
		Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
			Get
				Return List
			End Get
		End Property

		''' <summary>
		''' The key used to select the data, this should be defined in the public interface of that action class
		''' </summary>
		Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
			Get
				Return String.Empty
			End Get
		End Property

		''' <summary>
		''' Update has 3 steps: 1. Selecting 2. Set the value of the object 3. Update
		''' </summary>
		Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
			Get
				Return String.Empty
			End Get
		End Property
        ''' <summary>
        ''' Retrieves the action group this action class belongs too. By convention, the action group would be the Action Class Name. 
        ''' This name should be unique with respect to all other action classes
        ''' </summary>
		Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
			Get
                ' The group name is derived from the runtime type name rather than ClassName, so a
                ' class rename changes it even when ClassName stays the same.
                Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
            End Get
		End Property
#End Region

		''' <summary>
		''' Retrieves all the actions under this action class
		''' </summary>
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            ' A new table is built on every call.
            Dim actionList As New Hashtable()
            AddBasic.AddBasicActionsToHashTable(actionList, Me, includeSubActions)
            ' The seven sub-actions are added only when includeSubActions is True. Each is
            ' registered with SameAccount, AnotherAccount and ShowAll.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(actionList, GetBillSummaryDate, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetAllPreviousCharges, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetCurrentCharges, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetAllPreviousChargesForSMAllAcc, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetCurrentChargesForSMAllAcc, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetCurrentsChargesForShowAll, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetBillSummaryDateForShowAll, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
            End If
            Return actionList
		End Function
	End Class
End Namespace
