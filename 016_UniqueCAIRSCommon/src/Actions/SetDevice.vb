' Defines an action group with no insert keys: delete, list, select and update, plus two extras, a
' drop-down list and a full select. GetAllActions does not call AddBasicActionsToHashTable. It
' registers List, Select and Delete itself with three Execute values and adds Update through the
' key-only overload. It adds PickList and SelectFull only when sub-actions are requested.
' InsertKey and InsertBeginKey return Nothing because this group declares no such keys.
Imports Unique.CAIRS.Common
Namespace Global.Unique.CAIRS.Common.Actions
Public Class SetDevice
    Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

    ' ------------------------------------------------ '
    '                   Basic Constants                '
    ' ------------------------------------------------ '
    Public Const ClassName As String = "SetDevice"

    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"
    Public Const Update As String = ClassName & ".UPDATE"

    ' ------------------------------------------------ '
    '                  Extra Constants                 '
    ' ------------------------------------------------ '
    Public Const PickList As String = ClassName & ".LIST.DropDown"
    ''' <summary>
    ''' SelectFull extends the Select key as "SetDevice.SELECT.FULL"; PickList above is
    ''' "SetDevice.LIST.DropDown".
    ''' </summary>
    Public Const SelectFull As String = ClassName & ".SELECT.FULL"

    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
        ' Built without the basic helper, so the table holds only the keys added below.
        Dim htToReturn As New System.Collections.Hashtable

        ' These three are registered on every call, whatever the flag, so the result always holds
        ' List, Select and Delete.
        CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, List, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
        CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, [Select], CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
        CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, Delete, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)

        If includeSubActions Then
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, PickList, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, SelectFull, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
            ' Me.UpdateKey resolves to the Update constant, "SetDevice.UPDATE".
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, Me.UpdateKey)
        Else
            ' Update is added on both branches, through the overload with no access kinds.
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, Me.UpdateKey)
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
            ' Returns an explicit Nothing because this group has no insert action; InsertKey below
            ' does the same.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Nothing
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
