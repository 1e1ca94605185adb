' Declares the work order action keys and registers them in two tiers. The IActionBasic properties
' supply the base keys, which AddBasic.AddBasicActionsToHashTable receives through this instance.
' When includeSubActions is True, GetAllActions also adds the more specific keys for related
' records, components, import steps and reports. Unlike the sibling classes, these keys are
' literal strings that start with "WorkOrder." rather than being built from ClassName. InsertKey
' returns a literal that has no matching constant.
Option Explicit On
Option Strict On
Imports Unique.CoreBase.ActionToTable
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase


Namespace Actions


    Public Class WorkOrder
        Implements IActionClass, IActionBasic


        ''' <summary>
        ''' Base Class for Work Order Actions
        ''' </summary>
        Public Const ClassName As String = "WorkOrder"

        ''' <summary>
        ''' Literal keys: changing ClassName does not change them, so a rename has to edit both
        ''' ClassName and these literals.
        ''' </summary>
        Public Const [Select] As String = "WorkOrder.SELECT"

        Public Const Update As String = "WorkOrder.UPDATE"

        Public Const Delete As String = "WorkOrder.DELETE"

        Public Const List As String = "WorkOrder.LIST"

        ''' <summary>
        ''' Sub-action keys nest under a basic verb. For example, "WorkOrder.SELECT.PRIMARY" is the
        ''' Select key text followed by one more segment.
        ''' </summary>
        Public Const GetPrimaryRecord As String = "WorkOrder.SELECT.PRIMARY"

        Public Const ListByEquipment As String = "WorkOrder.LIST.BYEQUIPMENT"

        Public Const GetRelatedRecords As String = "WorkOrder.SELECT.GETRELATEDRECORDS"

        Public Const GetRelatedModelState As String = "WorkOrder.SELECT.GETRELATEDMODELSTATE"

        ''' <summary>
        ''' This related orders and troubles key sits under LIST, while the other related-record
        ''' keys sit under SELECT.
        ''' </summary>
        Public Const GetRelatedOrdersAndTroubles As String = "WorkOrder.LIST.GETRELATEDORDERSANDTROUBLES"

        Public Const GetComponentSubscriber As String = "WorkOrder.SELECT.GETCOMPSUB"

        Public Const GetComponentAccount As String = "WorkOrder.SELECT.GETCOMPACCT"

        Public Const GetComponentCircuit As String = "WorkOrder.SELECT.GETCOMPCIRC"

        Public Const GetComponentSetDevice As String = "WorkOrder.SELECT.GETCOMPDEV"

        Public Const GetCompleteWorkOrder As String = "WorkOrder.SELECT.COMPLETE"

        Public Const GetWorkOrderReport As String = "WorkOrder.SELECT.REPORT"

        Public Const GetEmptyRecord As String = "WorkOrder.SELECT.EMPTYRECORD"

        ''' <summary>
        ''' AssignComponent sits under INSERT, DropComponent under DELETE and
        ''' CleanUpComponentModelState under UPDATE, so each verb segment pairs with its kind of
        ''' change.
        ''' </summary>
        Public Const AssignComponent As String = "WorkOrder.INSERT.ASSIGNCOMPONENT"

        Public Const DropComponent As String = "WorkOrder.DELETE.DROPCOMPONENT"

        Public Const CleanUpComponentModelState As String = "WorkOrder.UPDATE.CLEANUPCOMPONENTMODELSTATE"

        ''' <summary>
        ''' The suffix keeps mixed case, unlike the upper-case suffixes around it, so the key has to
        ''' be matched exactly as written.
        ''' </summary>
        Public Const EmailSubscriber As String = "WorkOrder.SELECT.EmailSubscriber"

        Public Const SelectDTOMain As String = "WorkOrder.SELECT.DTO"

        ''' <summary>
        ''' ImportComponentKey has no verb segment. The two keys after it place the import step
        ''' under INSERT.BEGIN and INSERT.
        ''' </summary>
        Public Const ImportComponentKey As String = "WorkOrder.ImportComponentKey"
        Public Const ImportComponentInsertBegin As String = "WorkOrder.INSERT.BEGIN.ImportComponent"
        Public Const ImportComponentInsert As String = "WorkOrder.INSERT.ImportComponent"

        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ''' <summary>
        ''' No insert-begin key is defined, and this returns Nothing. WorkOrderActivityView returns
        ''' String.Empty for its absent keys, so code reading these properties across classes can
        ''' see either value.
        ''' </summary>
        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' The insert key exists only as this literal, "WorkOrder.INSERT". No public constant holds
        ''' it, so other code can reach it only through this property.
        ''' </summary>
        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return "WorkOrder.INSERT"
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Computed from the runtime type name on every read.
        ''' </summary>
        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property


        ''' <summary>
        ''' With includeSubActions False, the table holds only the entries the helper adds for the
        ''' base keys. With True, the helper also receives True, and every specific key below is
        ''' added, each with Client, Server and Both.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
            Dim actions As New Hashtable

            ' Add just the top level
            AddBasic.AddBasicActionsToHashTable(actions, Me, includeSubActions)

            ' Add the children
            ' But only if requested.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(actions, GetPrimaryRecord, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, GetRelatedRecords, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, GetRelatedModelState, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, GetRelatedOrdersAndTroubles, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, GetComponentSubscriber, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, GetComponentAccount, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, GetComponentCircuit, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, GetComponentSetDevice, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, GetCompleteWorkOrder, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, GetWorkOrderReport, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, GetEmptyRecord, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, EmailSubscriber, New Execute() {Execute.Client, Execute.Server, Execute.Both})

                ' The component change keys, registered as sub-actions rather than as base keys.
                AddBasic.AddActionToHashTable(actions, AssignComponent, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, DropComponent, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, CleanUpComponentModelState, New Execute() {Execute.Client, Execute.Server, Execute.Both})

                ' Only the begin and insert import keys are registered here.
                AddBasic.AddActionToHashTable(actions, ImportComponentInsertBegin, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(actions, ImportComponentInsert, New Execute() {Execute.Client, Execute.Server, Execute.Both})

                AddBasic.AddActionToHashTable(actions, ListByEquipment, New Execute() {Execute.Client, Execute.Server, Execute.Both})

                AddBasic.AddActionToHashTable(actions, SelectDTOMain, New Execute() {Execute.Client, Execute.Server, Execute.Both})

            End If

            ' The same instance yields different tables depending on the flag, so callers that
            ' need component or import keys must pass True.
            Return actions
        End Function

    End Class

End Namespace
