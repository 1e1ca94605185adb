' Defines the action keys for ConfigurationPackageWoSiteOrg, including a summary list key, and
' hands them to the shared action framework. Besides the IActionBasic properties, the class
' implements IActionSummaryList. The summary key is therefore reachable through ListSummaryKey
' and, when sub-actions are requested, as an entry in the table that GetAllActions builds. Every
' call to GetAllActions returns a new Hashtable, and no state is kept.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class ConfigurationPackageWoSiteOrg
    Implements IActionClass, IActionBasic
    Implements IActionSummaryList

    ''' <summary>
    ''' Empty constructor; all members are constants or computed properties, so nothing needs
    ''' setting up.
    ''' </summary>
    Public Sub New()
    End Sub


    Public Const ClassName As String = "ConfigurationPackageWoSiteOrg"
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"
    ''' <summary>
    ''' Evaluates to "ConfigurationPackageWoSiteOrg.LIST.Summary"; both ListSummaryKey and
    ''' GetAllActions read this one constant, so they stay in step.
    ''' </summary>
    Public Const ListSummary As String = ClassName & ".LIST.Summary"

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
        AddBasicActionsToHashTable(ht, Me, includeSubActions)
        If includeSubActions Then
            ' Added only when includeSubActions is True; callers that want the summary key without
            ' sub-actions can read ListSummaryKey instead.
            AddActionToHashTable(ht, ListSummary, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        End If
        Return ht
    End Function


    Public ReadOnly Property ListSummaryKey As String Implements IActionSummaryList.ListSummaryKey
        Get
            Return ListSummary
        End Get
    End Property
End Class
End Namespace
