' Holds the action keys for circuit types and serves them through IActionBasic and IActionClass.
' The keys are compile-time constants built from ClassName, and each key property returns one of
' them. GetAllActions passes this instance to AddBasic, which fills a table created on each call.
Namespace Actions
    Public Class CircuitType
            Implements Unique.CoreBase.ActionBase.IActionClass
            Implements Unique.CoreBase.ActionBase.IActionBasic

        ''' <summary>
        ''' Every key is this text plus a suffix; for example Update = "CircuitType" &amp; ".UPDATE"
        ''' = "CircuitType.UPDATE", and InsertBegin = "CircuitType.INSERT.BEGIN".
        ''' </summary>
        Public Const ClassName As String = "CircuitType"

            Public Const Insert As String = ClassName & ".INSERT"
            Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
            Public Const Update As String = ClassName & ".UPDATE"
            Public Const Delete As String = ClassName & ".DELETE"

            Public Const List As String = ClassName & ".LIST"
            Public Const [Select] As String = ClassName & ".SELECT"

            ''' <summary>
            ''' Each key property returns its matching constant, so the six properties and the six
            ''' constants pair one to one.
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

            Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
                Get
                    ' Built from the runtime type name, not from ClassName; the two agree only
                    ' while the type is named "CircuitType".
                    Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
                End Get
            End Property

        ''' <summary>
        ''' Adds no keys of its own for either value of includeSubActions; the flag only passes
        ''' through to AddBasic. The table is new on each call.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
                Dim coll As Hashtable = New Hashtable
                AddBasic.AddBasicActionsToHashTable(coll, Me, includeSubActions)
                Return coll
            End Function

    End Class
End Namespace
