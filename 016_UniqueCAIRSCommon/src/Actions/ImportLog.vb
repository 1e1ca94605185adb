' Defines the action keys for import logs, which support only listing and deleting among the basic
' operations, plus DeleteAll and Undo sub-actions. The Insert, InsertBegin, Update and Select
' constants exist, but their properties return Nothing. GetAllActions does not use AddBasic for
' the basic set. It registers List and Delete directly and, only when includeSubActions is True,
' DeleteAll and Undo. DeleteAllKey and UndoKey are not part of any interface shown, so only
' callers that know this class can reach them.
Imports Unique.CoreBase
Imports Unique.Utilities.StringManip
Imports Unique.CoreBase.CRUD
Imports Unique.Utilities.EnumerationDescriptions
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class ImportLog
    Implements IActionClass
    Implements IActionBasic

#Region " Constants "

    Public Const ClassName As String = "ImportLog"
    Public Const Insert As String = ClassName & crud.Insert
    Public Const InsertBegin As String = ClassName & crud.insertBegin
    Public Const Update As String = ClassName & crud.UPDATE
    Public Const Delete As String = ClassName & crud.DELETE
    Public Const List As String = ClassName & crud.LIST
    Public Const [Select] As String = ClassName & crud.SELECT
    ''' <summary>
    ''' Built on Delete, so both DeleteAll and Undo are the Delete key with a further suffix, for
    ''' example Delete followed by ".Undo".
    ''' </summary>
    Public Const DeleteAll As String = Delete & ".DeleteAll"
    Public Const Undo As String = Delete & ".Undo"

#End Region

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return ImportLog.Delete
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return ImportLog.List
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            ' Nothing even though an InsertBegin constant exists, so the four unsupported key
            ' properties never expose those constants.
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property DeleteAllKey() As String
        Get
            Return ImportLog.DeleteAll
        End Get
    End Property

    Public ReadOnly Property UndoKey() As String
        Get
            Return ImportLog.Undo
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions

        ' create a temporary hashtable for use in adding items to the global hashtable
        Dim _hstAllActions As New Hashtable
        ' List and Delete are added one by one, so the insert, update and select constants are
        ' never registered for this class.
        AddBasic.AddActionToHashTable(_hstAllActions, ImportLog.List, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        AddBasic.AddActionToHashTable(_hstAllActions, ImportLog.Delete, New Execute() {Execute.Client, Execute.Server, Execute.WebService})

        If includeSubActions Then
            ' DeleteAll and Undo can run on Client, Server and WebService, but only when
            ' sub-actions are requested.
            AddBasic.AddActionToHashTable(_hstAllActions, ImportLog.DeleteAll, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
            AddBasic.AddActionToHashTable(_hstAllActions, ImportLog.Undo, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        End If

        Return _hstAllActions

    End Function

End Class
End Namespace
