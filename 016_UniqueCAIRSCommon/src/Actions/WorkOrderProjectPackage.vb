' Defines the action keys for work order project packages, adding detail, inventory and
' cancel-date variants to the basic set. The extra keys are built from the List and Update
' constants rather than directly from ClassName, so they follow any change to those verbs.
' GetAllActions returns a new Hashtable with the basic actions and, when sub-actions are
' requested, four extra keys.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class WorkOrderProjectPackage
    Implements IActionClass, IActionBasic
    Public Sub New()
    End Sub


    Public Const ClassName As String = "WorkOrderProjectPackage"
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    ''' <summary>
    ''' Built on List, so it evaluates to "WorkOrderProjectPackage.LIST.Details"; ListWithInventory
    ''' likewise gives "WorkOrderProjectPackage.LIST.WithInventory".
    ''' </summary>
    Public Const ListDetails As String = List & ".Details"

    Public Const ListWithInventory As String = List & ".WithInventory"

    ''' <summary>
    ''' Gives "WorkOrderProjectPackage.UPDATE.CancelDate"; the next key adds the dot as a separate
    ''' piece but has the same form, "WorkOrderProjectPackage.UPDATE.WOPortalRequestCancelDate".
    ''' </summary>
    Public Const UpdateCancelDate As String = Update & ".CancelDate"

    Public Const UpdateWOPortalRequestWithCancelDate As String = Update & "." & "WOPortalRequestCancelDate"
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
        ' Four sub-actions, each with client, server and service execution; a new constant above
        ' is registered only if it is also added here.
        If includeSubActions Then
            AddActionToHashTable(ht, Me.ListDetails, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, ListWithInventory, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, UpdateCancelDate, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, UpdateWOPortalRequestWithCancelDate, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        End If
        Return ht
    End Function

End Class
End Namespace
