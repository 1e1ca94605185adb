Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Namespace Actions
    ''' <summary>
    ''' List group for configured sets, with one sub-action for unassigned sets. All key properties
    ''' except ListKey return Nothing.
    ''' </summary>
    Public Class ConfiguredSets
        Implements IActionClass, IActionBasic


#Region "Action strings"
        Public Const ClassName As String = "ConfiguredSets"
        Public Const List = "ConfiguredSets.LIST"
        ''' <summary>
        ''' This uses the list key as its prefix and gives "ConfiguredSets.LIST.UnassignedSets".
        ''' Renaming List renames this key too.
        ''' </summary>
        Public Const ListUnassignedSets = List & ".UnassignedSets"

#End Region


        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                ' The display name is taken from the type name, so renaming the class changes it.
                Return (StringManip.FormatVariableNameForDisplay(Me.GetType.Name))
            End Get
        End Property

        ' Receives action and builds a hashtable with it and all actionls it needs to execute (not any others) if IncludeSubActions... Not meant for recursion in call
        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            Dim allActions As New Hashtable
            Unique.CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            If includeSubActions Then
                ' The unassigned sets key is added only with includeSubActions, and it runs on
                ' server, client and database.
                Unique.CoreBase.ActionBase.AddBasic.AddActionToHashTable(allActions, ConfiguredSets.ListUnassignedSets, New Execute() {Execute.Server, Execute.Client, Execute.Database})
            End If
            Return allActions
        End Function

        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                'no actions will be executed with this name
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                'no actions will be executed with this name
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                'no actions will be executed with this name
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return [List]
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                'no actions will be executed with this name
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                'no actions will be executed with this name
                Return Nothing
            End Get
        End Property


    End Class
End Namespace
