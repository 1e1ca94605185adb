' Defines the action keys for custom dropdowns and registers them. Unlike the other action classes
' that support inserts, this one has no InsertBegin constant, and InsertBeginKey returns Nothing.
' The remaining IActionBasic properties return constants built from ClassName plus CRUD suffixes.
' GetAllActions fills a new Hashtable through AddBasic only, and its sub-action branch adds
' nothing.
Imports Unique.CoreBase
Imports Unique.Utilities.StringManip
Imports Unique.CoreBase.CRUD
Imports Unique.Utilities.EnumerationDescriptions
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class CustomDropdown
    Implements IActionClass
    Implements IActionBasic

#Region " Constants "

    ''' <summary>
    ''' Five keys are defined here, with no InsertBegin key, so code that reads InsertBeginKey gets
    ''' Nothing for this class.
    ''' </summary>
    Public Const ClassName As String = "CustomDropdown"
    Public Const Insert As String = ClassName & crud.Insert
    Public Const Update As String = ClassName & crud.UPDATE
    Public Const Delete As String = ClassName & crud.DELETE
    Public Const List As String = ClassName & crud.LIST
    Public Const [Select] As String = ClassName & crud.SELECT

#End Region

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return CustomDropdown.Delete
        End Get
    End Property
    ''' <summary>
    ''' Nothing rather than a key string; anything consuming InsertBeginKey has to accept a null key
    ''' for this class.
    ''' </summary>
    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return CustomDropdown.Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return CustomDropdown.List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return CustomDropdown.Select
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return CustomDropdown.Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' includeSubActions is passed straight to AddBasic; this class adds no entries of its own.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions

        ' create a temporary hashtable for use in adding items to the global hashtable
        Dim _hstAllActions As New Hashtable

        ' ADD BASIC ACTIONS (INSERT, UPDATE, DELETE, LIST & SELECT)
        AddBasic.AddBasicActionsToHashTable(_hstAllActions, Me, includeSubActions)
        If includeSubActions Then
        End If

        Return _hstAllActions

    End Function

End Class
End Namespace
