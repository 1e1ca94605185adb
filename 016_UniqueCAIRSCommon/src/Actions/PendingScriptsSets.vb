Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Namespace Actions
    ''' <summary>
    ''' List-only group for pending scripts on sets. Only ListKey returns a key; the other five
    ''' return Nothing.
    ''' </summary>
    Public Class PendingScriptsSets
        Implements IActionClass, IActionBasic


#Region "Action strings"
        Public Const ClassName As String = "PendingScriptsSets"
        ''' <summary>
        ''' "PendingScriptsSets.LIST" is the only key declared here, so there is no insert-begin or
        ''' export key.
        ''' </summary>
        Public Const List = "PendingScriptsSets.LIST"

#End Region


        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                ' The display name follows the runtime type name, not ClassName.
                Return (StringManip.FormatVariableNameForDisplay(Me.GetType.Name))
            End Get
        End Property

        ' Receives action and builds a hashtable with it and all actionls it needs to execute (not any others) if IncludeSubActions... Not meant for recursion in call
        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            Dim allActions As New Hashtable
            ' This object is passed in, so anything read through IActionClass sees Nothing for
            ' every key but ListKey.
            Unique.CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            If includeSubActions Then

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
