Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    ''' <summary>
    ''' Action keys for web trouble tickets in the portal. Both sub-action keys are built from List,
    ''' so changing ClassName or CommonConstants.LIST renames them.
    ''' </summary>
    Public Class PortalWebTroubles
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "PortalWebTroubles"

        Public Const List As String = ClassName & CommonConstants.LIST
        ''' <summary>
        ''' The key suffix is "History", not the constant name GetHistory. Renaming the constant
        ''' leaves the key text unchanged.
        ''' </summary>
        Public Const GetHistory As String = List & CommonConstants.PERIOD & "History"
        ''' <summary>
        ''' Unlike GetHistory, this key's suffix matches its constant name.
        ''' </summary>
        Public Const GetNonHistoryTroublesByOpenDate As String = List & CommonConstants.PERIOD & "GetNonHistoryTroublesByOpenDate"

        ''' <summary>
        ''' The key used to delete data, this should be defined in the public interface of that action class
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                ' ListKey is the only key property that returns a value. Delete, insert-begin,
                ' insert, select and update all return empty strings.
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
                ' The group name is taken from the runtime type name, not ClassName, so renaming
                ' the class changes it.
                Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
            End Get
        End Property

        ''' <summary>
        ''' Retrieves all the actions under this action class
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            ' A fresh table is built on each call.
            Dim actionList As New Hashtable()
            AddBasic.AddBasicActionsToHashTable(actionList, Me, includeSubActions)
            ' The two sub-actions are added only when includeSubActions is True. Each gets
            ' SameAccount, AnotherAccount and ShowAll.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(actionList, GetHistory, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
                AddBasic.AddActionToHashTable(actionList, GetNonHistoryTroublesByOpenDate, Execute.SameAccount, Execute.AnotherAccount, Execute.ShowAll)
            End If
            Return actionList
        End Function
    End Class
End Namespace
