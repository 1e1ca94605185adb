' Declares four action groups, each pairing a set of dotted action keys with the IActionClass and
' IActionBasic contracts. DirectoryList, DirectoryOfficial and DirectoryUnofficial share one
' shape: six basic keys built as class name plus verb, properties that return them, and a
' GetAllActions that only delegates to AddBasicActionsToHashTable. DirectorySimpleList defines
' only a list key and two list variants, registers the variants as sub-actions, and its other key
' properties return Nothing. Each GetAllActions call returns a new Hashtable filled from the
' instance passed as Me.
Imports Unique.CAIRS.Common
Namespace Global.Unique.CAIRS.Common.Actions
''' <summary>
''' Basic keys are prefixed with "DirectoryList", so Select is "DirectoryList.SELECT"; this group
''' declares no extra actions.
''' </summary>
Public Class DirectoryList
    Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

    ''' <summary>
    ''' Prefix for every key below; ActionGroupName is taken from the type name instead, so renaming
    ''' the class and changing this constant are separate edits.
    ''' </summary>
    Public Const ClassName As String = "DirectoryList"

    Public Const Insert As String = ClassName & ".INSERT"
    ''' <summary>
    ''' InsertBegin extends the Insert key with ".BEGIN", giving "DirectoryList.INSERT.BEGIN".
    ''' </summary>
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            ' Derived from the runtime type name, so each of the four classes in this file gets
            ' its own group name without any shared constant.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

        Dim htToReturn As New System.Collections.Hashtable
        ' Receives this instance and the caller's flag unchanged.
        CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(htToReturn, Me, includeSubActions)

        ' No extra actions exist for this group, so both flag values return only what the basic
        ' helper added.
        If includeSubActions Then
        End If

        Return htToReturn

    End Function

    Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

End Class

''' <summary>
''' Only a list key and two narrower list variants exist here; there are no insert, update, delete
''' or select constants.
''' </summary>
Public Class DirectorySimpleList
    Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

    Public Const ClassName As String = "DirectorySimpleList"

    Public Const List As String = ClassName & ".LIST"
    ''' <summary>
    ''' Both variants sit under the LIST prefix, for example
    ''' "DirectorySimpleList.LIST.PUBLISHEDONLY"; the next suffix keeps its mixed case, and a
    ''' default Hashtable compares string keys case-sensitively.
    ''' </summary>
    Public Const ListPublishedOnly As String = ClassName & ".LIST.PUBLISHEDONLY"
    Public Const ListActivePublishedOnly As String = ClassName & ".LIST.ActivePublishedOnly"

    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

        Dim htToReturn As New System.Collections.Hashtable
        ' Runs first, so the two variants are added to whatever the basic helper has already
        ' placed in the table.
        CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(htToReturn, Me, includeSubActions)

        If includeSubActions Then
            ' Both variants are registered only when includeSubActions is True, each with the same
            ' three Execute values.
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, ListPublishedOnly, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, ListActivePublishedOnly, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
        End If

        Return htToReturn

    End Function

    ''' <summary>
    ''' The Get has no Return, so VB yields the String default, Nothing; the same holds for
    ''' InsertBeginKey, InsertKey, SelectKey and UpdateKey in this class.
    ''' </summary>
    Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
        Get
            ' ListKey is the only basic key this class returns a value for:
            ' "DirectorySimpleList.LIST".
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
        End Get
    End Property

End Class

''' <summary>
''' Same shape as DirectoryList with the prefix "DirectoryOfficial", so its keys differ only by that
''' prefix, for example "DirectoryOfficial.DELETE".
''' </summary>
Public Class DirectoryOfficial
    Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

    ''' <summary>
    ''' A separate prefix keeps these keys distinct from the other directory groups even though the
    ''' verbs match.
    ''' </summary>
    Public Const ClassName As String = "DirectoryOfficial"

    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

        Dim htToReturn As New System.Collections.Hashtable
        CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(htToReturn, Me, includeSubActions)

        ' No sub-actions are declared, so the flag matters only to the basic helper call above.
        If includeSubActions Then
        End If

        Return htToReturn

    End Function

    Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

End Class

''' <summary>
''' Same shape as DirectoryOfficial with the prefix "DirectoryUnofficial", for example
''' "DirectoryUnofficial.UPDATE".
''' </summary>
Public Class DirectoryUnofficial
    Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

    Public Const ClassName As String = "DirectoryUnofficial"

    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

        Dim htToReturn As New System.Collections.Hashtable
        ' Passes this instance, so the keys returned by the properties below belong to this group
        ' and not to DirectoryOfficial.
        CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(htToReturn, Me, includeSubActions)

        If includeSubActions Then
        End If

        Return htToReturn

    End Function

    Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

End Class
End Namespace
