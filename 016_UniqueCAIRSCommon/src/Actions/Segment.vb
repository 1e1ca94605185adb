' Defines the action keys for segments and exposes them through IActionBasic and IActionClass. All
' six keys are ClassName plus a suffix, joined at compile time, and each key property returns one
' of them. GetAllActions passes this instance to AddBasic to fill a table created on each call.
Namespace Actions
    Public Class Segment
            Implements Unique.CoreBase.ActionBase.IActionClass
            Implements Unique.CoreBase.ActionBase.IActionBasic

        ''' <summary>
        ''' Prefix of every key; for example Delete = "Segment" &amp; ".DELETE" = "Segment.DELETE"
        ''' and InsertBegin = "Segment.INSERT.BEGIN".
        ''' </summary>
        Public Const ClassName As String = "Segment"

            Public Const Insert As String = ClassName & ".INSERT"
            Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
            Public Const Update As String = ClassName & ".UPDATE"
            Public Const Delete As String = ClassName & ".DELETE"

            Public Const List As String = ClassName & ".LIST"
            Public Const [Select] As String = ClassName & ".SELECT"

            ''' <summary>
            ''' The six key properties return their matching constants one to one, so changing
            ''' ClassName changes what they return.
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
                    ' Formats the runtime type name, not ClassName, so a derived type would get
                    ' its own group name.
                    Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
                End Get
            End Property

        ''' <summary>
        ''' No sub-action keys are added here whatever includeSubActions is; the flag only goes on
        ''' to AddBasic. Each call returns a new table.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
                Dim coll As Hashtable = New Hashtable
                AddBasic.AddBasicActionsToHashTable(coll, Me, includeSubActions)
                Return coll
            End Function

    End Class
End Namespace
