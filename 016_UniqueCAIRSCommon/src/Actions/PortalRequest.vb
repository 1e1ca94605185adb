' Defines the action keys for portal requests: the basic CRUD and list keys, a summary list, and
' many sub-actions. The sub-actions cover orders, project lookups, close and reopen dates,
' history, notes, components, TCO, reports and a pending-request email. Basic keys come back
' through the IActionBasic properties and the summary key through IActionSummaryList.
' GetAllActions starts a fresh Hashtable with the basic actions and appends the sub-actions only
' when includeSubActions is True. The group name shown to users is fixed rather than taken from
' the type name.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class PortalRequest
    Implements IActionClass
    Implements IActionSummaryList, IActionBasic

    Public Sub New()
    End Sub


    Public Const ClassName As String = "PortalRequest"
    ''' <summary>
    ''' Evaluates to "PortalRequest.LIST.Summary"; ListSummaryKey returns it, and it is also
    ''' registered as a sub-action, so it appears in GetAllActions only when sub-actions are
    ''' requested.
    ''' </summary>
    Public Const ListSummary As String = ClassName & ".LIST.Summary"
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    ''' <summary>
    ''' Sub-action keys spell out the verb text instead of reusing the Insert constant, for example
    ''' "PortalRequest.INSERT.Orders", so they would not follow a change to that constant.
    ''' </summary>
    Public Const CreatePackageOrders As String = ClassName & ".INSERT" & "." & "Orders"
    Public Const InsertPackageFromSP As String = ClassName & ".INSERT" & "." & "InsertPackageFromSP"
    Public Const SelectProjectByProjNum As String = ClassName & ".SELECT" & "." & "SelectProjectByProjNum"

    Public Const UpdateCloseDate As String = ClassName & ".UPDATE" & "." & "CloseDate"
    Public Const ReopenProject As String = ClassName & ".UPDATE" & "." & "ReopenProject"

    Public Const ListCurrent As String = ClassName & ".LIST" & "." & "Current"
    Public Const ListHistory As String = ClassName & ".LIST" & "." & "History"
    Public Const SelectHistory As String = ClassName & ".SELECT" & "." & "History"

    Public Const ListNotes As String = ClassName & ".LIST" & "." & "Notes"
    Public Const ListComponents As String = ClassName & ".LIST" & "." & "Components"
    Public Const ListTCO As String = ClassName & ".LIST" & "." & "TCO"

    Public Const Report As String = ClassName & ".LIST" & "." & "Report"
    ''' <summary>
    ''' Nests two levels under LIST, giving "PortalRequest.LIST.Report.Summary", which is distinct
    ''' from ListSummary.
    ''' </summary>
    Public Const ReportSummary As String = ClassName & ".LIST" & "." & "Report.Summary"

    Public Const CreateOrdersFromRequest As String = ClassName & ".INSERT" & "." & "CreateOrdersFromRequest"

    ''' <summary>
    ''' Has no verb segment, so it evaluates to "PortalRequest.SendPendingRequestsEmail" and sits
    ''' outside the INSERT, UPDATE, LIST and SELECT groups.
    ''' </summary>
    Public Const SendPendingRequestsEmail As String = ClassName & "." & "SendPendingRequestsEmail"


    Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
        Get
            Return ListSummary
        End Get
    End Property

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
            ' Uses a fixed display name instead of FormatVariableNameForDisplay on the type name,
            ' so these actions are grouped under this label.
            Return "General Order"
        End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim ht As New System.Collections.Hashtable
        ' Basic actions go in first; each key below is added with client, server and service
        ' execution.
        AddBasicActionsToHashTable(ht, Me, includeSubActions)
        ' Sixteen keys are appended in this block; a new constant declared above shows up in the
        ' table only if it is also listed here.
        If includeSubActions Then
            AddActionToHashTable(ht, CreatePackageOrders, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, InsertPackageFromSP, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, SelectProjectByProjNum, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, UpdateCloseDate, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, ReopenProject, New Execute() {Execute.Client, Execute.Server, Execute.Service})

            AddActionToHashTable(ht, Me.ListCurrent, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, Me.ListHistory, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, Me.SelectHistory, New Execute() {Execute.Client, Execute.Server, Execute.Service})

            AddActionToHashTable(ht, Me.Report, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, Me.ReportSummary, New Execute() {Execute.Client, Execute.Server, Execute.Service})

            AddActionToHashTable(ht, Me.ListNotes, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, Me.ListComponents, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, Me.ListTCO, New Execute() {Execute.Client, Execute.Server, Execute.Service})

            AddActionToHashTable(ht, ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.Service})

            AddActionToHashTable(ht, CreateOrdersFromRequest, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, SendPendingRequestsEmail, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        End If
        Return ht
    End Function


End Class
End Namespace
