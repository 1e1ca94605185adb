' Declares the action keys for expansion modules, with all six basic keys set plus an export key
' derived from the list key. The key properties hand these strings to the action framework.
' GetAllActions builds a new Hashtable and lets AddBasic.AddBasicActionsToHashTable fill it from
' this instance. Only when includeSubActions is true does it also add the export action with its
' execution targets.
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Namespace Actions
    Public Class ExpansionModule
        Implements IActionClass, IActionBasic


#Region "Action strings"
        Public Const ClassName As String = "ExpansionModule"
        Public Const Insert = "ExpansionModule.INSERT"
        ''' <summary>
        ''' Built from ClassName, so it reads "ExpansionModule.INSERT.BEGIN" and follows ClassName,
        ''' unlike the literal keys beside it.
        ''' </summary>
        Public Const InsertBegin = ClassName & ".INSERT.BEGIN"
        Public Const [Update] = "ExpansionModule.UPDATE"
        Public Const [Delete] = "ExpansionModule.DELETE"
        Public Const [List] = "ExpansionModule.LIST"
        Public Const [Select] = "ExpansionModule.SELECT"
        ''' <summary>
        ''' Appended to List, giving "ExpansionModule.LIST.ExportData". Changing List therefore
        ''' changes this key as well.
        ''' </summary>
        Public Const ExportData = List & ".ExportData"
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
                ' Uses Me.GetType.Name, so the group name follows the runtime type rather than the
                ' ClassName constant.
                Return (StringManip.FormatVariableNameForDisplay(Me.GetType.Name))
            End Get
        End Property

        ' Receives action and builds a hashtable with it and all actionls it needs to execute (not any others) if IncludeSubActions... Not meant for recursion in call
        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            ' Each call starts an empty table, so repeated calls do not share or accumulate
            ' entries.
            Dim allActions As New Hashtable
            Unique.CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            If includeSubActions Then
                ' Registers the export key with Execute.Client, Execute.Server and
                ' Execute.Database. A caller passing False gets only the actions the basic helper
                ' adds.
                Unique.CoreBase.ActionBase.AddBasic.AddActionToHashTable(allActions, ExpansionModule.ExportData, New Execute() {Execute.Client, Execute.Server, Execute.Database})
            End If
            Return allActions
        End Function
    End Class

End Namespace
