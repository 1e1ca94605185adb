' Declares the action keys for set type images, with all six basic keys set plus an export key
' built on the list key. GetAllActions creates a new Hashtable and fills it through
' AddBasic.AddBasicActionsToHashTable using this instance. When includeSubActions is true, it also
' registers the export action for the client, server and database targets.
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Namespace Actions
    Public Class SetTypeImage
        Implements IActionClass, IActionBasic


#Region "Action strings"
        Public Const ClassName As String = "SetTypeImage"
        Public Const Insert = "SetTypeImage.INSERT"
        ''' <summary>
        ''' Derived from ClassName, so it reads "SetTypeImage.INSERT.BEGIN". The literal keys must
        ''' be renamed by hand if ClassName changes.
        ''' </summary>
        Public Const InsertBegin = ClassName & ".INSERT.BEGIN"
        Public Const [Update] = "SetTypeImage.UPDATE"
        Public Const [Delete] = "SetTypeImage.DELETE"
        Public Const [List] = "SetTypeImage.LIST"
        Public Const [Select] = "SetTypeImage.SELECT"
        ''' <summary>
        ''' Concatenated onto List, giving "SetTypeImage.LIST.ExportData", so it shares the list
        ''' key's prefix.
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
                ' Uses the runtime type name, not ClassName, so a derived class would report its
                ' own name here.
                Return (StringManip.FormatVariableNameForDisplay(Me.GetType.Name))
            End Get
        End Property

        ' Receives action and builds a hashtable with it and all actionls it needs to execute (not any others) if IncludeSubActions... Not meant for recursion in call
        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            ' AllActions and allActions are the same local, because Visual Basic identifiers
            ' ignore case. Both helper calls and the Return therefore work on this one table.
            Dim AllActions As New Hashtable
            Unique.CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            If includeSubActions Then
                ' Added only when includeSubActions is true, with Execute.Client, Execute.Server
                ' and Execute.Database as its targets. Without the flag the export key is absent
                ' from the result.
                Unique.CoreBase.ActionBase.AddBasic.AddActionToHashTable(allActions, SetTypeImage.ExportData, New Execute() {Execute.Client, Execute.Server, Execute.Database})
            End If
            Return AllActions
        End Function
    End Class

End Namespace
