Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	''' <summary>
	''' Action keys for one-time charges in the portal. Every key below is built from List. Changing
	''' ClassName or CommonConstants.LIST therefore renames all of them together, and keys stored
	''' under the old text would no longer match.
	''' </summary>
	Public Class PortalChargesOneTime
		Implements IActionClass, IActionBasic, IActionSummaryList

		Public Const ClassName As String = "PortalChargesOneTime"

        Public Const List As String = ClassName & CommonConstants.LIST
        ''' <summary>
        ''' ListSummaryKey returns this key for IActionSummaryList no matter what. GetAllActions
        ''' adds it to the table only when includeSubActions is True.
        ''' </summary>
        Public Const ListSummary As String = List & CommonConstants.PERIOD & "Summary"

        Public Const GetOneTimeCharges As String = List & CommonConstants.PERIOD & "GetOneTimeCharges"
		''' <summary>
		''' The ForSMAllAcc and ForShowAll variants are separate keys, and each one is registered
		''' separately in GetAllActions.
		''' </summary>
		Public Const GetOneTimeChargesForSMAllAcc As String = List & CommonConstants.PERIOD & "GetOneTimeChargesForSMAllAcc"
        Public Const GetOneTimeChargesDetail As String = List & CommonConstants.PERIOD & "GetOneTimeChargesDetail"
        Public Const GetOneTimeChargesDetailForSMAllAcc As String = List & CommonConstants.PERIOD & "GetOneTimeChargesDetailForSMAllAcc"
        Public Const GetOneTimeChargesForShowAll As String = List & CommonConstants.PERIOD & "GetOneTimeChargesForShowAll"
        Public Const GetOneTimeChargesDetailForShowAll As String = List & CommonConstants.PERIOD & "GetOneTimeChargesDetailForShowAll"
        Public Const SearchOneTimeCharges As String = List & CommonConstants.PERIOD & "SearchOneTimeCharges"
        Public Const SearchOneTimeChargesForAllAcc As String = List & CommonConstants.PERIOD & "SearchOneTimeChargesForAllAcc"

#Region "IActionClass Implementation"
		''' <summary>
		''' The key used to delete data, this should be defined in the public interface of that action class
		''' </summary>
		Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				' ListKey is the only key property in this class that returns a value. The delete,
				' insert-begin, insert, select and update keys all return empty strings.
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
				' The group name comes from the runtime type name, not from ClassName. Renaming
				' the class changes the group name even if ClassName is left as it is.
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
			' Sub-action keys are added only when includeSubActions is True. Otherwise the table
			' holds only what AddBasicActionsToHashTable puts in.
			If includeSubActions Then
                ' Every sub-action gets the same three account-level permissions: SameAccount,
                ' AnotherAccount and ShowAll.
                AddBasic.AddActionToHashTable(actionList, GetOneTimeCharges, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
				AddBasic.AddActionToHashTable(actionList, GetOneTimeChargesForSMAllAcc, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetOneTimeChargesDetail, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetOneTimeChargesDetailForSMAllAcc, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetOneTimeChargesForShowAll, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetOneTimeChargesDetailForShowAll, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, SearchOneTimeCharges, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, SearchOneTimeChargesForAllAcc, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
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
