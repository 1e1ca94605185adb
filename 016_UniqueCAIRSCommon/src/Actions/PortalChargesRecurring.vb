Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	''' <summary>
	''' Action keys for recurring charges in the portal. The key suffixes follow the same pattern as
	''' PortalChargesOneTime, and every key is built from List. Changing ClassName or
	''' CommonConstants.LIST renames all of them at once.
	''' </summary>
	Public Class PortalChargesRecurring
		Implements IActionClass, IActionBasic, IActionSummaryList

		Public Const ClassName As String = "PortalChargesRecurring"

		Public Const List As String = ClassName & CommonConstants.LIST
        ''' <summary>
        ''' ListSummaryKey returns this key no matter what. GetAllActions registers it only when
        ''' includeSubActions is True.
        ''' </summary>
        Public Const ListSummary As String = List & CommonConstants.PERIOD & "Summary"

        Public Const GetRecurringCharges As String = List & CommonConstants.PERIOD & "GetRecurringCharges"
        ''' <summary>
        ''' The ForSMAllAcc and ForShowAll variants are separate keys from the base ones, and each
        ''' is registered on its own below.
        ''' </summary>
        Public Const GetRecurringChargesForSMAllAcc As String = List & CommonConstants.PERIOD & "GetRecurringChargesForSMAllAcc"
        Public Const GetRecurringChargesDetail As String = List & CommonConstants.PERIOD & "GetRecurringChargesDetail"
        Public Const GetRecurringChargesDetailForSMAllAcc As String = List & CommonConstants.PERIOD & "GetRecurringChargesDetailForSMAllAcc"
        Public Const GetRecurringChargesForShowAll As String = List & CommonConstants.PERIOD & "GetRecurringChargesForShowAll"
        Public Const GetRecurringChargesDetailForShowAll As String = List & CommonConstants.PERIOD & "GetRecurringChargesDetailForShowAll"
		Public Const SearchRecurringCharges As String = List & CommonConstants.PERIOD & "SearchRecurringCharges"
		Public Const SearchRecurringChargesForAllAcc As String = List & CommonConstants.PERIOD & "SearchRecurringChargesForAllAcc"


#Region "IActionClass Implementation"
		''' <summary>
		''' The key used to delete data, this should be defined in the public interface of that action class
		''' </summary>
		Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				' Only ListKey is non-empty here. Delete, insert-begin, insert, select and update
				' all return empty strings.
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
				' The group name is taken from the runtime type name rather than ClassName, so
				' renaming the class changes it even if ClassName is unchanged.
				Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
			End Get
		End Property
#End Region

		''' <summary>
		''' Retrieves all the actions under this action class
		''' </summary>
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
			' A fresh table is built on each call.
			Dim actionList As New Hashtable()
			AddBasic.AddBasicActionsToHashTable(actionList, Me, includeSubActions)
			' Sub-actions are added only when includeSubActions is True. Each one gets
			' SameAccount, AnotherAccount and ShowAll.
			If includeSubActions Then
                AddBasic.AddActionToHashTable(actionList, GetRecurringCharges, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
				AddBasic.AddActionToHashTable(actionList, GetRecurringChargesForSMAllAcc, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetRecurringChargesDetail, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetRecurringChargesDetailForSMAllAcc, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetRecurringChargesForShowAll, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetRecurringChargesDetailForShowAll, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
				AddBasic.AddActionToHashTable(actionList, SearchRecurringCharges, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
				AddBasic.AddActionToHashTable(actionList, SearchRecurringChargesForAllAcc, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, ListSummary, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
            End If
			Return actionList
		End Function

        ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
            Get
                Return ListSummary
            End Get
        End Property
	End Class
End Namespace
