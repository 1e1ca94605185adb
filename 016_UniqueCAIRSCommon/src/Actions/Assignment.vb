' Declares the assignment action keys: an update key and two keys nested under it, with only the
' update key exposed through the basic interface. GetAllActions passes the instance to the shared
' helper for the basic entries. When sub-actions are requested, it then adds the two nested keys
' with their allowed execution modes.
Namespace Actions

    ''' <summary>
    ''' Action keys for assignments. Only the update key exists, and the other interface keys return
    ''' Nothing, so code reading them must allow for Nothing.
    ''' </summary>
    Public Class Assignment
        Implements Unique.CoreBase.ActionBase.IActionClass, Unique.CoreBase.ActionBase.IActionBasic


        ''' <summary>
        ''' Prefix for the keys here; Update becomes "Assignment.UPDATE", and both nested keys build
        ''' on that string.
        ''' </summary>
        Public Const ClassName As String = "Assignment"


        Public Const Update As String = ClassName & ".UPDATE"
        ''' <summary>
        ''' Nested under Update, giving "Assignment.UPDATE.AddMissingAssignmentRecords". The port
        ''' key follows the same pattern.
        ''' </summary>
        Public Const AddMissingAssignmentRecords As String = Update & ".AddMissingAssignmentRecords"
        Public Const AddMissingPortGUIDToCrossConnect As String = Update & ".AddMissingPortGUIDToCrossConnect"

#Region "IAction interface properties and methods"

        Public ReadOnly Property DeleteKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements Unique.CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' The group name comes from the runtime type name through the formatting helper, not from
        ''' the ClassName constant, so the two agree only while the class name and the constant
        ''' match.
        ''' </summary>
        Public ReadOnly Property ActionGroupName() As String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                Return Unique.Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
            End Get
        End Property

        Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
            ' A new table is made on each call; with includeSubActions False it holds only what
            ' the basic helper adds for this instance.
            Dim returnValue As New Hashtable

            AddBasic.AddBasicActionsToHashTable(returnValue, Me, includeSubActions)

            If includeSubActions Then
                ' Both sub-actions may run Remote, Web or Local, the same three modes the other
                ' classes allow.
                AddBasic.AddActionToHashTable(returnValue, Me.AddMissingAssignmentRecords, New Execute() {Execute.Remote, Execute.Web, Execute.Local})
                ' The port key is added after the records key with its own new mode array. Reading
                ' the constants through Me is legal in the language and yields the same
                ' compile-time values as reading them through the class name.
                AddBasic.AddActionToHashTable(returnValue, Me.AddMissingPortGUIDToCrossConnect, New Execute() {Execute.Remote, Execute.Web, Execute.Local})
            End If

            Return returnValue
        End Function

#End Region


    End Class

End Namespace
