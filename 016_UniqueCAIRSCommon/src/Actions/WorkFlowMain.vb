' Names the workflow action strings and exposes the six basic ones through IActionBasic, so shared
' code can look them up by role. GetAllActions starts from the basic set built by a shared helper.
' When sub-actions are requested, it adds twelve more names for enabling, disabling, listing
' related items and selecting single values. There is no profile association here, so only
' IActionClass and IActionBasic are implemented.
Imports Unique.CoreBase.ActionBase

Namespace Actions
    Public Class WorkFlowMain
        Implements IActionClass
        Implements IActionBasic

        ''' <summary>
        ''' Matches the type name; ActionGroupName does not read this constant.
        ''' </summary>
        Public Const ClassName As String = "WorkFlowMain"

        Public Const Insert As String = "WorkFlowMain.INSERT"
        Public Const InsertBegin As String = "WorkFlowMain.INSERT.BEGIN"

        Public Const Update As String = "WorkFlowMain.UPDATE"
        Public Const Delete As String = "WorkFlowMain.DELETE"
        Public Const List As String = "WorkFlowMain.LIST"
        Public Const [Select] As String = "WorkFlowMain.SELECT"

        ''' <summary>
        ''' Each sub-action name extends a basic verb (LIST, UPDATE or SELECT) with a qualifier, so
        ''' it sits under the basic action it refines; for example WorkFlowMain.UPDATE.Disable sits
        ''' under WorkFlowMain.UPDATE.
        ''' </summary>
        Public Const WorkFlowsInUse As String = "WorkFlowMain.LIST.InUse"
        Public Const DisableWorkFlow As String = "WorkFlowMain.UPDATE.Disable"
        Public Const EnableWorkFlow As String = "WorkFlowMain.UPDATE.Enable"
        Public Const WorkFlowsDisabled As String = "WorkFlowMain.LIST.Disabled"

        Public Const ListTimeFrames As String = "WorkFlowMain.LIST.TimeFrames"
        Public Const ListWorkCenters As String = "WorkFlowMain.LIST.WorkCenters"
        Public Const ListDataFields As String = "WorkFlowMain.LIST.DataFields"
        Public Const ListComponents As String = "WorkFlowMain.LIST.Components"
        ''' <summary>
        ''' TroubleWorkFlows and OrderWorkFlows are list actions too, though their constant names do
        ''' not start with List.
        ''' </summary>
        Public Const TroubleWorkFlows As String = "WorkFlowMain.LIST.TroubleWorkFlows"
        Public Const OrderWorkFlows As String = "WorkFlowMain.LIST.OrderWorkFlows"


        ''' <summary>
        ''' The two SELECT qualifiers are declared here but registered last in GetAllActions, after
        ''' the list and update actions.
        ''' </summary>
        Public Const SelectDaysToComplete As String = "WorkFlowMain.SELECT.DaysToComplete"
        Public Const IsWorkFlowDisabled As String = "WorkFlowMain.SELECT.IsWorkFlowDisabled"

#Region "IActionClass"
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
                ' The input is the runtime type name, "WorkFlowMain" here, not the ClassName
                ' constant.
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim allActions As New Hashtable
            ' The basic actions come first. Me is passed so the helper can reach the basic keys
            ' through IActionBasic, and the flag is passed on as well.
            AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)

            ' With includeSubActions False the result holds only what the helper added. With True
            ' it gains twelve more entries, each registered for Client, Server and Both.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(allActions, WorkFlowsInUse, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, DisableWorkFlow, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, EnableWorkFlow, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, WorkFlowsDisabled, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, ListTimeFrames, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, ListWorkCenters, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, ListDataFields, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, ListComponents, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, TroubleWorkFlows, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, OrderWorkFlows, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                ' A sub-action constant that is declared but left out of this block does not
                ' appear in the returned table.
                AddBasic.AddActionToHashTable(allActions, IsWorkFlowDisabled, New Execute() {Execute.Client, Execute.Server, Execute.Both})
                AddBasic.AddActionToHashTable(allActions, SelectDaysToComplete, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If
            Return allActions
        End Function
#End Region

    End Class
End Namespace
