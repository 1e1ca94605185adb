' Defines the action keys for field customization, which supports only list and update among the
' basic operations. Delete, InsertBegin, Insert and Select keys return Nothing. Unlike most action
' classes, List and Update are written with literal suffixes instead of crud members.
' GetAllActions adds the basic actions through AddBasic, then, only when includeSubActions is
' True, three extra actions for copying updates, looking up a custom row by name and listing
' fields.
Imports Unique.CoreBase
Imports Unique.Utilities.StringManip
Imports Unique.CoreBase.CRUD
Imports Unique.Utilities.EnumerationDescriptions
Imports Unique.CoreBase.ActionBase
Namespace Actions
Public Class FieldCustomization
    Implements IActionClass
    Implements IActionBasic

#Region " Constants "

    Public Const ClassName As String = "FieldCustomization"
    ''' <summary>
    ''' Literal suffix instead of crud.LIST, so the key is exactly "FieldCustomization.List".
    ''' </summary>
    Public Const List As String = ClassName & ".List"
    Public Const Update As String = ClassName & ".Update"
    ''' <summary>
    ''' Built on Update, so it is "FieldCustomization.Update.FromCopy", and editing Update also
    ''' changes this key.
    ''' </summary>
    Public Const UpdateFromCopy As String = Update & ".FromCopy"
    ''' <summary>
    ''' Uses crud.List, unlike List above, so its prefix follows whatever the crud list suffix is
    ''' and not the literal ".List".
    ''' </summary>
    Public Const GetCustomRowFromCustomName As String = ClassName & crud.List & ".GetCustomRowFromCustomName"
    Public Const ListFields As String = ClassName & ".ListFields"

#End Region


#Region "Interface"

    ''' <summary>
    ''' Unsupported operations return Nothing, so callers must accept null keys for Delete,
    ''' InsertBegin, Insert and Select.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return Nothing
        End Get
    End Property
    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return FieldCustomization.List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return FieldCustomization.Update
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

        ' ADD BASIC ACTIONS (INSERT, UPDATE, DELETE, LIST & SELECT)
        AddBasic.AddBasicActionsToHashTable(_hstAllActions, Me, includeSubActions)
        ' Each of the three sub-actions may run on Client, Server and WebService; none of them is
        ' registered when includeSubActions is False.
        If includeSubActions Then
            AddBasic.AddActionToHashTable(_hstAllActions, FieldCustomization.UpdateFromCopy, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
            AddBasic.AddActionToHashTable(_hstAllActions, FieldCustomization.GetCustomRowFromCustomName, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
            AddBasic.AddActionToHashTable(_hstAllActions, FieldCustomization.ListFields, New Execute() {Execute.Client, Execute.Server, Execute.WebService})
        End If

        Return _hstAllActions

    End Function

#End Region

End Class
End Namespace
