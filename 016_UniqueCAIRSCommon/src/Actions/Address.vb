' Defines the action keys for address operations as string constants and exposes them through
' IActionBasic and IActionClass so generic code can read them without knowing the type. Every key
' is built by joining segments onto ClassName with '.', and the verb keys act as prefixes for
' narrower ones. GetAllActions collects the basic keys through AddBasic, then adds the
' account-related, owner-address and cleanup keys only when sub-actions are requested.
Imports System.Collections.Generic
Imports System.Linq

Imports Unique.Cairs.APIBase

Namespace Actions

    Public Class Address
        Implements Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic

        ''' <summary>
        ''' Root segment of every key below; changing it changes every key string derived from it.
        ''' </summary>
        Public Const ClassName As String = "Address"

        ''' <summary>
        ''' Keys are compile-time constants joined with '.', so Insert is "Address.INSERT" and
        ''' InsertBegin, built from Insert, is "Address.INSERT.BEGIN".
        ''' </summary>
        Public Const Insert As String = ClassName & ".INSERT"
        Public Const InsertBegin As String = Insert & ".BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Account-related keys sit under the verb segment they resemble: the lists and the count
        ''' under LIST, assignment under INSERT and removal under DELETE, giving for example
        ''' "Address.INSERT.ASSIGNTOACCOUNT".
        ''' </summary>
        Public Const AccountAssignedList As String = ClassName & ".LIST.ASSIGNED"
        Public Const AccountUnassignedList As String = ClassName & ".LIST.UNASSIGNED"
        Public Const AssignToAccount As String = ClassName & ".INSERT.ASSIGNTOACCOUNT"
        Public Const RemoveFromAccount As String = ClassName & ".DELETE.REMOVEFROMACCOUNT"
        Public Const CountAssigned As String = ClassName & ".LIST.COUNTASSIGNED"

        ''' <summary>
        ''' Cleanup is nested under DELETE as "Address.DELETE.CLEANUP" and is also exposed through
        ''' CleanupKey.
        ''' </summary>
        Public Const Cleanup As String = ClassName & ".DELETE.CLEANUP"

        ''' <summary>
        ''' Unlike the other suffixes this one is mixed case, giving
        ''' "Address.LIST.GetAccountOwnerAddress"; the key keeps that case exactly as written.
        ''' </summary>
        Public Const GetAccountOwnerAddress As String = ClassName & ".LIST.GetAccountOwnerAddress"

        ''' <summary>
        ''' Belongs to neither implemented interface; it gives instance access to the Cleanup key
        ''' alongside the interface key properties.
        ''' </summary>
        Public Overloads ReadOnly Property CleanupKey() As String
            Get
                Return Cleanup
            End Get
        End Property

#Region "IAction interface properties and methods"

        ''' <summary>
        ''' Each interface key property returns the matching constant, so generic code reads this
        ''' class's keys through IActionBasic.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Derived from the runtime type name rather than from ClassName, so a subclass would
        ''' report its own name, formatted for display.
        ''' </summary>
        Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        ''' <summary>
        ''' Builds a fresh Hashtable on each call: the basic keys first, then, when
        ''' includeSubActions is True, the seven extra keys, each registered for Local, Remote and
        ''' Web execution.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            Dim returnValue As New Hashtable

            ' Passes this instance along with the flag; the basic entries come from that helper,
            ' not from this method.
            AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)

            ' With False the result holds only what AddBasicActionsToHashTable added, and none of
            ' the account, owner-address or cleanup keys appear.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(returnValue, Me.GetAccountOwnerAddress, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.Cleanup, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.AccountAssignedList, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.AccountUnassignedList, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.AssignToAccount, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.RemoveFromAccount, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
                AddBasic.AddActionToHashTable(returnValue, Me.CountAssigned, New Execute() {Execute.Local, Execute.Remote, Execute.Web})
            End If

            Return returnValue
        End Function

#End Region
    End Class

End Namespace
