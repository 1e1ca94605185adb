' Defines the action keys for configuration package items, including a dropdown list key, and
' publishes them to the shared action framework. The basic keys follow the ClassName-plus-verb
' pattern and come back through the IActionBasic properties. GetAllActions starts a fresh
' Hashtable with the basic actions and appends the dropdown key only when sub-actions are
' requested.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class ConfigurationPackageItems
    Implements IActionClass, IActionBasic
    Public Sub New()
    End Sub


    Public Const ClassName As String = "ConfigurationPackageItems"
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    ''' <summary>
    ''' Sits under the list verb, giving "ConfigurationPackageItems.LIST.GetDropdown"; no
    ''' IActionBasic property returns it, so it reaches callers only through GetAllActions.
    ''' </summary>
    Public Const GetDropdown As String = ClassName & ".LIST.GetDropdown"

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
        ' Runs first so the basic keys are in the table before any sub-action is appended.
        AddBasicActionsToHashTable(ht, Me, includeSubActions)
        If includeSubActions Then
            ' Marked for client, server and service execution, like every sub-action registered in
            ' these classes.
            AddActionToHashTable(ht, GetDropdown, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        End If
        Return ht
    End Function

End Class
End Namespace
