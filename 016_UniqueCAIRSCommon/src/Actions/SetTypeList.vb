' Declares the action keys for the set type list, with all six basic keys set to class-prefixed
' strings. The key properties expose these keys through IActionBasic, and ActionGroupName and
' GetAllActions expose them through IActionClass. GetAllActions registers only what
' AddBasic.AddBasicActionsToHashTable adds for this instance.
Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Namespace Actions
    Public Class SetTypeList
        Implements IActionClass, IActionBasic


#Region "Action strings"
        Public Const ClassName As String = "SetTypeList"
        Public Const Insert = "SetTypeList.INSERT"
        ''' <summary>
        ''' Built from ClassName as "SetTypeList.INSERT.BEGIN", so it follows a rename of ClassName.
        ''' The literal keys do not.
        ''' </summary>
        Public Const InsertBegin = ClassName & ".INSERT.BEGIN"
        Public Const [Update] = "SetTypeList.UPDATE"
        Public Const [Delete] = "SetTypeList.DELETE"
        Public Const [List] = "SetTypeList.LIST"
        Public Const [Select] = "SetTypeList.SELECT"
#End Region

        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return [Delete]
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return [List]
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return [Update]
            End Get
        End Property

        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                ' The name comes from Me.GetType.Name passed through
                ' StringManip.FormatVariableNameForDisplay, so it follows the runtime type rather
                ' than the ClassName constant.
                Return (StringManip.FormatVariableNameForDisplay(Me.GetType.Name))
            End Get
        End Property

        ' Receives action and builds a hashtable with it and all actionls it needs to execute (not any others) if IncludeSubActions... Not meant for recursion in call
        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            ' There is no includeSubActions branch here. The flag is only forwarded to the helper,
            ' so both values yield whatever the helper adds from this instance's keys, in a new
            ' table on each call.
            Dim allActions As New Hashtable
            Unique.CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            Return allActions
        End Function
    End Class

End Namespace
