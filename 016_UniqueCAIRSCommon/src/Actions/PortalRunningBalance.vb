Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    ''' <summary>
    ''' Action keys for running balances in the portal. Both sub-action keys are built from List, so
    ''' they follow any change to ClassName or CommonConstants.LIST.
    ''' </summary>
    Public Class PortalRunningBalance
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "PortalRunningBalance"

        Public Const List As String = ClassName & CommonConstants.LIST
        Public Const GetTotalAmountDue As String = List & CommonConstants.PERIOD & "GetTotalAmountDue"
        ''' <summary>
        ''' The key suffix is "Payment", not the constant name GetPayment. Renaming the constant
        ''' leaves the key text unchanged.
        ''' </summary>
        Public Const GetPayment As String = List & CommonConstants.PERIOD & "Payment"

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
                ' class rename changes it even if ClassName is untouched.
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
            ' Both sub-actions are added only when includeSubActions is True. Each is registered
            ' with SameAccount, AnotherAccount and ShowAll.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(actionList, GetTotalAmountDue, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetPayment, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
            End If
            Return actionList
        End Function

    End Class
End Namespace
