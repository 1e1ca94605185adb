' Defines the action key strings for configured-set button properties and exposes them through
' IActionBasic and IActionClass so the action framework can read them from one instance.
' GetAllActions starts an empty Hashtable and passes it, together with this instance, to
' AddBasic.AddBasicActionsToHashTable, which can reach the key properties below through Me. The
' insert, begin-insert, update, delete and select keys return real strings, while the list key
' returns Nothing.
Imports Unique.Remedy
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Namespace Actions
    Public Class ConfiguredSetsButtonProperties
        Implements IActionClass, IActionBasic


#Region "Action strings"
        Public Const ClassName As String = "ConfiguredSetsButtonProperties"
        Public Const Insert = "ConfiguredSetsButtonProperties.INSERT"
        ''' <summary>
        ''' Built from ClassName, so it reads "ConfiguredSetsButtonProperties.INSERT.BEGIN" and
        ''' follows any rename of ClassName. The literal keys around it do not, and must be edited
        ''' by hand to keep the same prefix.
        ''' </summary>
        Public Const InsertBegin = ClassName & ".INSERT.BEGIN"
        Public Const [Update] = "ConfiguredSetsButtonProperties.UPDATE"
        Public Const [Delete] = "ConfiguredSetsButtonProperties.DELETE"
        Public Const [Select] = "ConfiguredSetsButtonProperties.SELECT"

#End Region


        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                ' Uses the runtime type name, not the ClassName constant, so a derived class would
                ' report its own name here.
                Return (StringManip.FormatVariableNameForDisplay(Me.GetType.Name))
            End Get
        End Property

        ' Receives action and builds a hashtable with it and all actionls it needs to execute (not any others) if IncludeSubActions... Not meant for recursion in call
        Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            ' A new table is made on each call, so every caller gets its own result to extend or
            ' discard. The includeSubActions flag is only forwarded to the helper, and this class
            ' registers no extra actions of its own.
            Dim allActions As New Hashtable
            Unique.CoreBase.ActionBase.AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
            If includeSubActions Then

            End If
            Return allActions
        End Function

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
                'no actions will be executed with this name
                Return Nothing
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

    End Class

End Namespace
