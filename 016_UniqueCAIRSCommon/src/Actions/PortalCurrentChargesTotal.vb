Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
	''' <summary>
	''' This class defines only the List key and has no sub-action constants. GetAllActions
	''' therefore adds nothing beyond the basic actions.
	''' </summary>
	Public Class PortalCurrentChargesTotal
		Implements IActionClass, IActionBasic

		Public Const ClassName As String = "PortalCurrentChargesTotal"

		Public Const List As String = ClassName & CommonConstants.LIST

#Region "IActionClass Implementation"
		''' <summary>
		''' The key used to delete data, this should be defined in the public interface of that action class
		''' </summary>
		Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
			Get
				' ListKey is the only key property that returns a value. Delete, insert-begin,
				' insert, select and update are all empty strings.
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
                ' The group name comes from the runtime type name, not ClassName. Renaming the
                ' class changes it on its own.
                Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
            End Get
		End Property
#End Region

		''' <summary>
		''' Retrieves all the actions under this action class
		''' </summary>
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim actionList As New Hashtable()
            ' includeSubActions is passed on to AddBasicActionsToHashTable and is not used
            ' anywhere else here.
            AddBasic.AddBasicActionsToHashTable(actionList, Me, includeSubActions)
            Return actionList
        End Function
    End Class
End Namespace
