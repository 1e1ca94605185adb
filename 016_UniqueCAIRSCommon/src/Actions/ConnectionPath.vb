' Builds the action-key strings for connection paths from the ClassName prefix, ActionDelim and
' shared verb constants. The six basic keys are exposed through IActionBasic properties.
' GetAllActions returns a new Hashtable on each call, and adds the range, min path, max path and
' two import keys to it only when sub-actions are requested.
Option Strict On
Option Explicit On
Option Infer On

Imports Unique.CoreBase.ActionBase

Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase.ActionBase
Imports Unique.Utilities.DotNet
Imports System.Data.SqlClient
Imports Unique.CoreBase.ActionBase.Display


Namespace Actions
''' <summary>
''' Action keys for connection paths. The range, min path, max path and import keys are registered
''' as sub-actions.
''' </summary>
Public Class ConnectionPath
    Implements IActionClass
    Implements IActionBasic

    ''' <summary>
    ''' Every key below begins with this prefix, so changing it changes every key this class hands
    ''' out.
    ''' </summary>
    Public Const ClassName As String = "ConnectionPath"

    ''' <summary>
    ''' Each key is fixed at compile time as ClassName &amp; ActionDelim &amp; verb, e.g. Delete is
    ''' "ConnectionPath" &amp; ActionDelim &amp; ActionDelete.
    ''' </summary>
    Public Const Insert As String = ClassName & ActionDelim & ActionInsert
    Public Const InsertBegin As String = ClassName & ActionDelim & ActionInsertBegin
    Public Const Update As String = ClassName & ActionDelim & ActionUpdate
    Public Const Delete As String = ClassName & ActionDelim & ActionDelete
    Public Const List As String = ClassName & ActionDelim & ActionList
    Public Const [Select] As String = ClassName & ActionDelim & ActionSelect

    ''' <summary>
    ''' The min and max path keys are built on the List verb, with distinct suffixes.
    ''' </summary>
    Public Const GetMinPath As String = ClassName & ActionDelim & ActionList & ".GetMinPath"
    Public Const GetMaxPath As String = ClassName & ActionDelim & ActionList & ".GetMaxPath"

    ''' <summary>
    ''' Same ".Import" suffix as Connectivity; the ClassName prefix keeps the two sets of keys
    ''' distinct.
    ''' </summary>
    Public Const ImportInsertBegin As String = ClassName & ActionDelim & ActionInsertBegin & ".Import"
    ''' <summary>
    ''' The import keys extend the InsertBegin and Insert keys with ".Import", so they never equal
    ''' the plain insert keys.
    ''' </summary>
    Public Const ImportInsert As String = ClassName & ActionDelim & ActionInsert & ".Import"

    ''' <summary>
    ''' Built on the Select verb; the ".Range" suffix keeps it apart from Select.
    ''' </summary>
    Public Const SelectRange As String = ClassName & ActionDelim & ActionSelect & ".Range"

#Region " IActionClass "
    ''' <summary>
    ''' The key properties return their constants directly and hold no state.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property
#End Region

#Region " IActionWithAlternateKeys "
    ''' <summary>
    ''' Uses the runtime type's name rather than ClassName, so a subclass gets its own group name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Builds a new table on each call. Five sub-actions are added only when includeSubActions is
    ''' True.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim dctActions As New Hashtable

        ' The flag reaches the helper as well as the test below.
        AddBasic.AddBasicActionsToHashTable(dctActions, Me, includeSubActions)

        If includeSubActions Then
            ' Every sub-action is registered with all three Execute phases, Before, During and
            ' After, in the order listed.
            AddBasic.AddActionToHashTable(dctActions, SelectRange, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, GetMinPath, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, GetMaxPath, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, ImportInsertBegin, New Execute() {Execute.Before, Execute.During, Execute.After})
            AddBasic.AddActionToHashTable(dctActions, ImportInsert, New Execute() {Execute.Before, Execute.During, Execute.After})
        End If

        Return dctActions
    End Function

End Class
End Namespace
