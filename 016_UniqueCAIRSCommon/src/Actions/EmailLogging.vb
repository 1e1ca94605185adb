' Defines the action keys for email logging: select, list, update and delete, plus two extra
' select actions for resending an email and counting its attachments. There are no insert keys, so
' those properties return an empty string. GetAllActions builds a new Hashtable from the basic
' keys and adds the two extra keys when sub-actions are requested.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class EmailLogging
    Implements IActionClass, IActionBasic

    Public Const ClassName As String = "EmailLogging"
    ''' <summary>
    ''' Written as a literal rather than built from ClassName, so renaming ClassName would change
    ''' neither this key nor CountEmailAttachments; note that the key ends in ResendEmail, not in
    ''' the constant's name.
    ''' </summary>
    Public Const TryToResendEmail As String = "EmailLogging.SELECT.ResendEmail"
    Public Const CountEmailAttachments As String = "EmailLogging.SELECT.CountEmailAttachments"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
        Get
            Return String.Empty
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
            ' Const members read through Me still resolve to the same shared values; both extras
            ' get client, server and service execution.
            AddActionToHashTable(ht, Me.TryToResendEmail, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            AddActionToHashTable(ht, Me.CountEmailAttachments, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        End If
        Return ht
    End Function
End Class
End Namespace
