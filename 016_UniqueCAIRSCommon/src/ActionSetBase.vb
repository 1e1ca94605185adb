' Holds the action key strings for the standard list, add, add-begin, delete, modify, select and
' full-save operations and reports whether a given key is one of them. The second constructor
' copies six of these keys from an IActionBasic. FullSaveActionKey and CustomCaption get values
' only when their properties are set.
Imports Unique.Framework.Menu

Public Class ActionSetBase
    Implements IActionSetBase

    Sub New()
        MyBase.New()
    End Sub

    Sub New(basicActions As CoreBase.ActionBase.IActionBasic)
        Me.ListActionKey = basicActions.ListKey
        Me.AddActionKey = basicActions.InsertKey
        Me.AddBeginActionKey = basicActions.InsertBeginKey
        Me.DeleteActionKey = basicActions.DeleteKey
        Me.ModifyActionKey = basicActions.UpdateKey
        Me.SelectActionKey = basicActions.SelectKey
    End Sub

    Public Property ListActionKey As String Implements IActionSetBase.ListActionKey
    Public Property FullSaveActionKey As String Implements IActionSetBase.FullSaveActionKey
    Public Property AddActionKey As String Implements IActionSetBase.AddActionKey
    Public Property AddBeginActionKey As String Implements IActionSetBase.AddBeginActionKey
    Public Property DeleteActionKey As String Implements IActionSetBase.DeleteActionKey
    Public Property ModifyActionKey As String Implements IActionSetBase.ModifyActionKey
    Public Property SelectActionKey As String Implements IActionSetBase.SelectActionKey
    Public Property CustomCaption As String Implements IActionSetBase.CustomCaption

    '*----- standard choices
    Public ReadOnly Property PrimaryActionKey As String Implements IActionSetBase.PrimaryActionKey
        Get
            ' The list key doubles as the primary key, so PrimaryActionKey changes whenever
            ' ListActionKey is set.
            Return Me.ListActionKey
        End Get
    End Property

    Public Function ContainsActionKey(ActionKey As String) As Boolean Implements IActionSetBase.ContainsActionKey
        Dim RetVal As Boolean

        ' In VB, Nothing compares equal to an empty string, so both return False here. This also
        ' stops unset keys, which are Nothing, from matching.
        If ActionKey = String.Empty Then Return RetVal

        ' Cases are tried in order, and any of the seven keys gives True. For example, with
        ' DeleteActionKey set to "Del", passing "Del" returns True. CustomCaption is never
        ' compared.
        Select Case ActionKey
            Case Me.ListActionKey
                RetVal = True
            Case Me.FullSaveActionKey
                RetVal = True
            Case Me.AddActionKey
                RetVal = True
            Case Me.AddBeginActionKey
                RetVal = True
            Case Me.DeleteActionKey
                RetVal = True
            Case Me.ModifyActionKey
                RetVal = True
            Case Me.SelectActionKey
                RetVal = True
            Case Else
                RetVal = False
        End Select
        Return RetVal
    End Function


End Class
