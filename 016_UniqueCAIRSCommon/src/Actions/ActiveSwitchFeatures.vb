Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Namespace Actions


    ''' <summary>
    ''' List-only group for active switch features. ListKey returns the list key, and the other five
    ''' key properties return Nothing.
    ''' </summary>
    Public Class ActiveSwitchFeatures
        Implements IActionClass, IActionBasic


#Region "Action strings"
        Public Const ClassName As String = "ActiveSwitchFeatures"
        ''' <summary>
        ''' "ActiveSwitchFeatures.LIST" is the only key declared, so no insert-begin or export key
        ''' exists for this group.
        ''' </summary>
        Public Const List = "ActiveSwitchFeatures.LIST"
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
            ' every key except ListKey.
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
