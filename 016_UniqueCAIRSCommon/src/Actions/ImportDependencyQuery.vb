' Defines query-only action keys for import dependencies. Only Select is a real key, and SelectKey
' returns it. The other IActionBasic properties return String.Empty, not Nothing. GetAllActions
' skips AddBasic entirely: it registers Select directly and, when includeSubActions is True, adds
' SelectCount.
Imports Unique.CoreBase
Imports Unique.Utilities.StringManip
Imports Unique.CoreBase.CRUD
Imports Unique.Utilities.EnumerationDescriptions
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class ImportDependencyQuery
    Implements IActionClass
    Implements IActionBasic

#Region " Constants "

    Public Const ClassName As String = "ImportDependencyQuery"
    Public Const [Select] As String = ClassName & crud.SELECT
    ''' <summary>
    ''' Built on Select, so it is always the Select key followed by ".Count".
    ''' </summary>
    Public Const SelectCount As String = [Select] & ".Count"

#End Region

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return ImportDependencyQuery.Select
        End Get
    End Property

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            ' String.Empty rather than Nothing for unsupported operations, so consumers that check
            ' only for Nothing will treat these as present keys.
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return String.Empty
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions

        Dim _hstAllActions As New Hashtable
        ' Select is registered directly for Client, Server and WebService, so the table never
        ' holds the empty-string keys returned above.
        AddBasic.AddActionToHashTable(_hstAllActions, ImportDependencyQuery.Select, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        If includeSubActions Then
            AddBasic.AddActionToHashTable(_hstAllActions, ImportDependencyQuery.SelectCount, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        End If
        Return _hstAllActions

    End Function

End Class
End Namespace
