' Defines the string keys that name each workflow action and exposes them through the IActionBasic
' and IActionClass contracts. The six key properties each return one basic key. GetAllActions
' passes this instance to AddBasic.AddBasicActionsToHashTable for the basic entries, then adds
' eleven more keys one by one when includeSubActions is True. Every key starts with "WorkFlow.",
' then an operation word, and for sub-actions a detail suffix. The class keeps no instance state,
' so any instance returns the same keys and builds a fresh table on each call.
Imports Unique.CoreBase.ActionBase

Namespace Actions
    ''' <summary>
    ''' Action keys for workflows. These mirror WorkFlowMain's sub-actions, with two differences:
    ''' DisabledTroubleWorkFlows exists only here, and the DaysToComplete and IsWorkFlowDisabled
    ''' selects exist only on WorkFlowMain.
    ''' </summary>
    Public Class WorkFlow
        Implements IActionClass
        Implements IActionBasic

        ''' <summary>
        ''' ClassName equals both the type name and the prefix of every key below. ActionGroupName
        ''' reads the runtime type name rather than this constant, so a rename has to keep all three
        ''' in line.
        ''' </summary>
        Public Const ClassName As String = "WorkFlow"

        ''' <summary>
        ''' The "WorkFlow." prefix differs from "WorkFlowMain.", so keys from both classes can sit
        ''' in one table without colliding.
        ''' </summary>
        Public Const Insert As String = "WorkFlow.INSERT"
        ''' <summary>
        ''' InsertBegin is Insert plus ".BEGIN", so a prefix match on "WorkFlow.INSERT" would also
        ''' catch this key. Compare whole strings to tell them apart.
        ''' </summary>
        Public Const InsertBegin As String = "WorkFlow.INSERT.BEGIN"

        ''' <summary>
        ''' Update, Delete, List and Select are the remaining basic keys. Each one is returned
        ''' unchanged by the matching IActionBasic property in the region below.
        ''' </summary>
        Public Const Update As String = "WorkFlow.UPDATE"
        Public Const Delete As String = "WorkFlow.DELETE"
        Public Const List As String = "WorkFlow.LIST"
        Public Const [Select] As String = "WorkFlow.SELECT"
        ''' <summary>
        ''' Sub-action keys extend a basic key with a detail suffix. For example, List
        ''' "WorkFlow.LIST" plus ".InUse" gives "WorkFlow.LIST.InUse", so each reads as a variant of
        ''' its base operation.
        ''' </summary>
        Public Const WorkFlowsInUse As String = "WorkFlow.LIST.InUse"
        ''' <summary>
        ''' Disable and Enable hang off "WorkFlow.UPDATE" rather than LIST, so their keys group with
        ''' the update operation.
        ''' </summary>
        Public Const DisableWorkFlow As String = "WorkFlow.UPDATE.Disable"
        Public Const EnableWorkFlow As String = "WorkFlow.UPDATE.Enable"
        Public Const WorkFlowsDisabled As String = "WorkFlow.LIST.Disabled"
        Public Const ListTimeFrames As String = "WorkFlow.LIST.TimeFrames"
        Public Const ListWorkCenters As String = "WorkFlow.LIST.WorkCenters"
        Public Const ListDataFields As String = "WorkFlow.LIST.DataFields"
        Public Const TroubleWorkFlows As String = "WorkFlow.LIST.TroubleWorkFlows"
        Public Const OrderWorkFlows As String = "WorkFlow.LIST.OrderWorkFlows"
        ''' <summary>
        ''' Added in GetAllActions only when sub-actions are requested, like the other LIST details.
        ''' </summary>
        Public Const DisabledTroubleWorkFlows As String = "WorkFlow.LIST.DisabledTroubleWorkFlows"
        ''' <summary>
        ''' Hashtable keys carry no order, so where a key is registered in GetAllActions does not
        ''' change how it is looked up.
        ''' </summary>
        Public Const ListComponents As String = "WorkFlow.LIST.Components"

#Region "IActionClass"
        ''' <summary>
        ''' Each key property returns a constant from above with no logic. The values seen through
        ''' IActionBasic therefore always equal the public constants.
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


        Public ReadOnly Property ActionGroupName As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' Built from the type name, so a rename changes the displayed group.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' A new Hashtable is created on every call, so a caller that edits the returned table does
        ''' not affect later calls.
        ''' </summary>
        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim allActions As New Hashtable
            ' The basic helper receives this instance, whose IActionBasic properties expose the
            ' six basic keys, and the same includeSubActions flag the caller passed.
            AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)

            ' Every non-basic constant above is registered here. Keep the two lists in step when
            ' adding one.
            If includeSubActions Then

                ' Each sub-action is given all three Execute values.
                AddBasic.AddActionToHashTable(allActions, WorkFlowsInUse, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, DisableWorkFlow, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, EnableWorkFlow, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, WorkFlowsDisabled, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, ListTimeFrames, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, ListWorkCenters, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, ListDataFields, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, TroubleWorkFlows, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, OrderWorkFlows, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, DisabledTroubleWorkFlows, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, ListComponents, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If
            ' With includeSubActions False, the table holds only what the basic helper added. With
            ' True, it also holds the eleven sub-action keys registered above.
            Return allActions
        End Function
#End Region

    End Class
End Namespace
