' Defines the action keys for work order project resource approvals. Its sub-actions are summary
' lists, a list of packages needing approval, deletion of rejected records and an update of a
' project's closed date. Every extra key is built from the List, Delete or Update constant, so
' each sits under its verb. GetAllActions returns a fresh Hashtable with the basic actions and,
' only when sub-actions are requested, the five extra keys.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class WorkOrderProjectResourceApproval
    Implements IActionClass, IActionBasic
    Public Sub New()
    End Sub


    Public Const ClassName As String = "WorkOrderProjectResourceApproval"
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    ''' <summary>
    ''' Gives "WorkOrderProjectResourceApproval.LIST.Summary"; this class does not implement
    ''' IActionSummaryList, so the key reaches the framework only through GetAllActions.
    ''' </summary>
    Public Const ListSummary As String = List & ".Summary"
    ''' <summary>
    ''' Adds the dot as a separate piece but yields the same form,
    ''' "WorkOrderProjectResourceApproval.LIST.SummarySP", a different key from ListSummary.
    ''' </summary>
    Public Const ListSummarySP As String = List & "." & "SummarySP"
    Public Const ListPackagesNeedingApproval As String = List & "." & "PackagesNeedingApproval"

    Public Const DeleteRejectedRecord As String = Delete & "." & "RejectedRecord"

    ''' <summary>
    ''' Repeats Update in its suffix, giving
    ''' "WorkOrderProjectResourceApproval.UPDATE.UpdateWorkProjectClosedDate".
    ''' </summary>
    Public Const UpdateWorkProjectClosedDate As String = Update & "." & "UpdateWorkProjectClosedDate"

    Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim ht As New System.Collections.Hashtable
        ' Basic actions go in first, then the five sub-actions below, each marked for client,
        ' server and service execution.
        AddBasicActionsToHashTable(ht, Me, includeSubActions)
        If includeSubActions Then
            AddActionToHashTable(ht, ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, ListSummarySP, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, ListPackagesNeedingApproval, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, DeleteRejectedRecord, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, UpdateWorkProjectClosedDate, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        End If
        Return ht
    End Function
End Class
End Namespace
