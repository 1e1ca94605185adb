' Defines the permission action keys for CES repairs and reports them through the two action
' interfaces. Each key is the class name plus a dotted suffix. The IActionBasic properties return
' these constants, so shared code that holds the instance through the interface can reach them.
' GetAllActions starts a fresh Hashtable and lets AddBasic fill it from this instance and the
' flag. Only when the flag is set does it add the two UPDATE sub-actions through GetSubActions.
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Actions
Public Class CESRepairs
    Implements ActionBase.IActionClass, ActionBase.IActionBasic
#Region "IActionClass Region"
    Public Const ClassName As String = "CESRepairs"
    'Actions
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"
    ''' <summary>
    ''' Sub-action keys extend the UPDATE key, e.g. "CESRepairs.UPDATE.InsertRepairRequest", and
    ''' reach the table only when sub-actions are requested.
    ''' </summary>
    Public Const UpdateInsertRepairRequest As String = ClassName & ".UPDATE.InsertRepairRequest"
    Public Const UpdateRunRepairs As String = ClassName & ".UPDATE.RunRepairs"

    Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
        Get
            ' Derived from the runtime type name rather than from ClassName, so a derived type
            ' would report its own name.
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
        ' A new table is built on every call, so a caller may change the result without affecting
        ' later calls.
        Dim hstActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        If includeSubActions Then
            GetSubActions(hstActions)
        End If

        Return hstActions
    End Function

    Private Sub GetSubActions(ByVal hstActions As Hashtable)

        ' Each sub-action is offered the same three choices, in the order NotSet, Allow, Deny.
        AddBasic.AddActionToHashTable(hstActions, UpdateInsertRepairRequest, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})
        AddBasic.AddActionToHashTable(hstActions, UpdateRunRepairs, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})

    End Sub


#End Region

End Class
End Namespace
