' Declares the record-locking permission keys, shown under a fixed group name rather than one
' derived from the type. There are no insert keys, so InsertKey and InsertBeginKey return
' String.Empty. GetAllActions lets AddBasic fill a fresh table from this instance and then adds
' DeleteAll whatever the flag.
Imports Unique.CoreBase
Imports Unique.Utilities

Namespace Actions
Public Class RecordLocking
    Implements ActionBase.IActionClass, ActionBase.IActionBasic
#Region "IActionClass Region"
    Public Const ClassName As String = "RecordLocking"
    'Actions
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"
    ''' <summary>
    ''' Unlike the other keys, it has no LIST- or UPDATE-style segment; its value is
    ''' "RecordLocking.DeleteAll".
    ''' </summary>
    Public Const DeleteAll As String = ClassName & ".DeleteAll"

    Public ReadOnly Property DeleteKey() As String Implements ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements ActionBase.IActionBasic.InsertBeginKey
        Get
            ' No insert-begin constant exists here, so the interface gets String.Empty, as does
            ' InsertKey below.
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements ActionBase.IActionBasic.InsertKey
        Get
            Return String.Empty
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
            ' Fixed label, so renaming the class does not change what is displayed.
            Return "Open Record Notification"
        End Get
    End Property

    Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
        Dim hstActions As New Hashtable

        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
        ' Added even when includeSubActions is False, so DeleteAll is in every result.
        AddBasic.AddActionToHashTable(hstActions, DeleteAll, New Execute() {[Execute].NotSet, [Execute].Allow, [Execute].Deny})

        Return hstActions
    End Function

#End Region

End Class
End Namespace
