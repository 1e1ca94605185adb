' Defines the permission keys for the FeatureKeyMap group as compile-time string constants, each
' ClassName plus a dot and an operation. The IActionBasic getters hand those constants to callers.
' GetAllActions builds a new Hashtable on each call: it passes this instance to the shared
' AddBasic helper, then adds the one extra key when sub actions are requested. The class holds no
' mutable state, so its members can be called in any order.
Imports Unique.CAIRS.Common
Namespace Global.Unique.CAIRS.Common.Actions
''' <summary>
''' Permission keys for the feature key maps themselves. FeatureKeyMapFeatureIndex,
''' FeatureKeyMapFeaturesDetailed and FeatureKeyMapManagement are separate groups, each with its own
''' key prefix.
''' </summary>
Public Class FeatureKeyMap
    Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

    ' ------------------------------------------------ '
    '                   Basic Constants                '
    ' ------------------------------------------------ '
    Public Const ClassName As String = "FeatureKeyMap"

    ''' <summary>
    ''' The resulting key text is, for example, "FeatureKeyMap.INSERT", which is distinct from
    ''' "FeatureKeyMapManagement.INSERT".
    ''' </summary>
    Public Const Insert As String = ClassName & ".INSERT"
    ''' <summary>
    ''' InsertBegin extends INSERT, giving "FeatureKeyMap.INSERT.BEGIN", so a key that starts with
    ''' Insert's text is not necessarily Insert itself.
    ''' </summary>
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    ''' <summary>
    ''' Brackets escape the reserved word Select, but after a dot the member can be written as
    ''' FeatureKeyMap.Select.
    ''' </summary>
    Public Const [Select] As String = ClassName & ".SELECT"

    ' ------------------------------------------------ '
    '                  Extra Constants                 '
    ' ------------------------------------------------ '
    Public Const ListAllKeys As String = ClassName & ".LIST.LISTALLKEYS"

    ''' <summary>
    ''' Each getter returns its matching constant unchanged, so its value is fixed when the code is
    ''' compiled.
    ''' </summary>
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

    ''' <summary>
    ''' The value comes from the runtime type, not ClassName, so a subclass or a rename changes it
    ''' while the keys stay the same.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property


    ''' <summary>
    ''' ListAllKeys, "FeatureKeyMap.LIST.LISTALLKEYS", is added only when sub actions are requested
    ''' and needs the Default, Add and Update access kinds.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

        ' A new table is made on every call, so a caller that edits the result does not change
        ' what later calls return.
        Dim htToReturn As New System.Collections.Hashtable
        CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(htToReturn, Me, includeSubActions)

        If includeSubActions Then
            CoreBase.ActionBase.AddBasic.AddActionToHashTable(htToReturn, ListAllKeys, CoreBase.ActionBase.Execute.Default, CoreBase.ActionBase.Execute.Add, CoreBase.ActionBase.Execute.Update)
        End If

        ' With includeSubActions False, the table holds only what AddBasicActionsToHashTable
        ' added.
        Return htToReturn

    End Function

End Class
End Namespace
