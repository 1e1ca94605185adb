' Defines the action keys for email attachments, which support select, list, update and a
' select-by-email lookup but no insert or delete. The properties for the missing operations return
' an empty string instead of a key. GetAllActions builds a fresh Hashtable from the basic keys and
' adds the select-by-email key when sub-actions are requested.
Imports Unique.CoreBase.ActionBase

Namespace Actions
''' <summary>
''' Declares no constructor, so VB provides a default parameterless one.
''' </summary>
Public Class EmailAttachment
    Implements IActionClass, IActionBasic

    Public Const ClassName As String = "EmailAttachment"
    ''' <summary>
    ''' Refers to [Select], which is declared below; VB constants may use later constants in the
    ''' same class, so this evaluates to "EmailAttachment.SELECT.SelectByEmail".
    ''' </summary>
    Public Const SelectByEmail As String = [Select] & "." & "SelectByEmail"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
        Get
            ' No Delete constant exists in this class, so no key is returned here.
            Return String.Empty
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
            AddActionToHashTable(ht, SelectByEmail, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        End If
        Return ht
    End Function
End Class
End Namespace
