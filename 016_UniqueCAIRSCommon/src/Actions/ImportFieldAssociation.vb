' Defines the action keys for import field associations and registers them. Each of the six
' constants is ClassName followed by a shared CRUD suffix, and each IActionBasic property returns
' the matching one. GetAllActions hands a new Hashtable and this instance to AddBasic, passing
' includeSubActions along, and returns the filled table without adding anything of its own.
Imports Unique.CoreBase
Imports Unique.Utilities.StringManip
Imports Unique.CoreBase.CRUD
Imports Unique.Utilities.EnumerationDescriptions
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class ImportFieldAssociation
    Implements IActionClass
    Implements IActionBasic

#Region " Constants "

    ''' <summary>
    ''' Prefix for every key here, so the insert key, for example, is this name joined to the crud
    ''' insert suffix.
    ''' </summary>
    Public Const ClassName As String = "ImportFieldAssociation"
    Public Const Insert As String = ClassName & crud.Insert
    Public Const InsertBegin As String = ClassName & crud.insertBegin
    Public Const Update As String = ClassName & crud.UPDATE
    Public Const Delete As String = ClassName & crud.DELETE
    Public Const List As String = ClassName & crud.LIST
    Public Const [Select] As String = ClassName & crud.SELECT

#End Region

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return ImportFieldAssociation.Delete
        End Get
    End Property
    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return ImportFieldAssociation.InsertBegin
        End Get
    End Property
    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return ImportFieldAssociation.Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return ImportFieldAssociation.List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return ImportFieldAssociation.Select
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return ImportFieldAssociation.Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            ' Computed from the runtime type name on each read.
            Return FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' The returned table holds only what AddBasic adds, so sub-actions for this class depend
    ''' entirely on that helper.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions

        ' create a temporary hashtable for use in adding items to the global hashtable
        Dim _hstAllActions As New Hashtable

        ' ADD BASIC ACTIONS (INSERT, UPDATE, DELETE, LIST & SELECT)
        AddBasic.AddBasicActionsToHashTable(_hstAllActions, Me, includeSubActions)

        Return _hstAllActions

    End Function

End Class
End Namespace
