' Declares the action keys for set type virtual buttons, with all six basic keys set plus keys
' derived from the list key. GetAllActions creates a new Hashtable and lets
' AddBasic.AddBasicActionsToHashTable fill it from this instance. When includeSubActions is true,
' it adds the export action for the client, server and database targets.
Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Namespace Actions
    Public Class SetTypeVirtualButton
        Implements IActionClass, IActionBasic

#Region "Action strings"
        Public Const ClassName As String = "SetTypeVirtualButton"
        Public Const Insert = "SetTypeVirtualButton.INSERT"
        ''' <summary>
        ''' Concatenated from ClassName, so it reads "SetTypeVirtualButton.INSERT.BEGIN" and follows
        ''' ClassName. The literal keys must be edited by hand instead.
        ''' </summary>
        Public Const InsertBegin = ClassName & ".INSERT.BEGIN"
        Public Const [Update] = "SetTypeVirtualButton.UPDATE"
        Public Const [Delete] = "SetTypeVirtualButton.DELETE"
        Public Const [List] = "SetTypeVirtualButton.LIST"
        Public Const [Select] = "SetTypeVirtualButton.SELECT"
        Public Const ListbySwitchTypeGUID = List & ".ListBySwitchType"
        ''' <summary>
        ''' Appended to List, giving "SetTypeVirtualButton.LIST.ExportData". A change to List
        ''' carries through to this key.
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
                ' Uses Me.GetType.Name, so the group name tracks the runtime type and not the
                ' ClassName constant.
                Return (StringManip.FormatVariableNameForDisplay(Me.GetType.Name))
            End Get
        End Property

        ' Receives action and builds a hashtable with it and all actionls it needs to execute (not any others) if IncludeSubActions... Not meant for recursion in call
        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            ' AllActions and allActions refer to this one variable, since Visual Basic names are
            ' case-insensitive. Both the helper calls and the Return use the same table, which is
            ' new on each call.
            Dim AllActions As New Hashtable
            Unique.CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            If includeSubActions Then
                ' Only the export key is added here, and only when includeSubActions is true, with
                ' Execute.Client, Execute.Server and Execute.Database as its targets.
                Unique.CoreBase.ActionBase.AddBasic.AddActionToHashTable(allActions, SetTypeVirtualButton.ExportData, New Execute() {Execute.Client, Execute.Server, Execute.Database})
            End If
            Return AllActions
        End Function
    End Class

End Namespace
