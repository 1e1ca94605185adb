' Publishes the action keys for a call report grouped by call type and builds its action table.
' Only List has a basic key; the other IActionBasic properties return String.Empty. Three
' charge-query keys are formed by appending a name to List. GetAllActions first gives a new table,
' this instance and the flag to AddBasicActionsToHashTable, then registers the charge queries when
' sub-actions are wanted.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    ''' <summary>
    ''' Report actions only: List and three charge queries. Delete, Insert, InsertBegin, Select and
    ''' Update return String.Empty.
    ''' </summary>
    Public Class PortalCallsByCallType
        Implements IActionClass
        Implements IActionBasic
        Public Const ClassName = "PortalCallsByCallType"
        ''' <summary>
        ''' Yields "PortalCallsByCallType.LIST". The three charge-query keys are built from it, so
        ''' changing it changes all four keys at once.
        ''' </summary>
        Public Const List As String = ClassName & ".LIST"

        ''' <summary>
        ''' The charge queries hang off List, for example
        ''' "PortalCallsByCallType.LIST.GetCallCharges".
        ''' </summary>
        Public Const GetCallCharges As String = List & ".GetCallCharges"
        Public Const GetCallChargesForSMAllAcc As String = List & ".GetCallChargesForSMAllAcc"
        Public Const GetCallChargesForShowAll As String = List & ".GetCallChargesForShowAll"

        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                ' Empty rather than a key, which marks that this group offers no delete action;
                ' Insert, InsertBegin, Select and Update follow the same rule.
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                ' Uses the runtime type name, not ClassName, so the group name and the key prefix
                ' can drift apart if only one is changed.
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            ' The basic actions are handed in first, with the same flag, before any charge query
            ' is added.
            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            ' The three charge queries are registered only when includeSubActions is True, each
            ' with Client, Server and Both.
            If includeSubActions Then
                ' Each call builds its own Execute array, so the three entries share no array
                ' object.
                AddActionToHashTable(hstActions, GetCallCharges, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(hstActions, GetCallChargesForSMAllAcc, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddActionToHashTable(hstActions, GetCallChargesForShowAll, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If

            Return hstActions
        End Function
    End Class
End Namespace
