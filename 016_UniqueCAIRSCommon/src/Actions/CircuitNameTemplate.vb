' Defines the action keys for circuit name templates and serves them through the IActionBasic and
' IActionClass contracts. Each key is ClassName joined to a fixed suffix at compile time, and each
' key property hands back one of these constants. GetAllActions gives AddBasic this instance and a
' fresh table to fill. Each instance also keeps a DisplayList object that it creates the first
' time the property is read.
Namespace Actions
    Partial Public Class CircuitNameTemplate
            Implements Unique.CoreBase.ActionBase.IActionClass
            Implements Unique.CoreBase.ActionBase.IActionBasic

        ''' <summary>
        ''' Prefix of every key below, so changing it renames all six keys at once; for example
        ''' Insert becomes ClassName &amp; ".INSERT" = "CircuitNameTemplate.INSERT".
        ''' </summary>
        Public Const ClassName As String = "CircuitNameTemplate"

            Public Const Insert As String = ClassName & ".INSERT"
            ''' <summary>
            ''' Extends the Insert text, so "CircuitNameTemplate.INSERT.BEGIN" is the Insert key
            ''' followed by ".BEGIN".
            ''' </summary>
            Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
            Public Const Update As String = ClassName & ".UPDATE"
            Public Const Delete As String = ClassName & ".DELETE"

            Public Const List As String = ClassName & ".LIST"
            Public Const [Select] As String = ClassName & ".SELECT"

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
                    ' Reads the runtime type name rather than ClassName; for this class both are
                    ' "CircuitNameTemplate", but an instance of a derived type would report the
                    ' derived name.
                    Return Utilities.StringManip.FormatVariableNameForDisplay((Me.GetType.Name))
                End Get
            End Property

		''' <summary>
		''' Builds a new Hashtable on every call, so a caller can change the result without
		''' affecting later calls. AddBasic receives the table, this instance with its key
		''' properties, and the flag unchanged.
		''' </summary>
		Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
			Dim coll As Hashtable = New Hashtable
			AddBasic.AddBasicActionsToHashTable(coll, Me, includeSubActions)
            If includeSubActions Then
            End If
			Return coll
		End Function
        
        Private m_displayList As Display.Keys.CircuitNameTemplate.DisplayList
        Public ReadOnly Property DisplayList() As Display.Keys.CircuitNameTemplate.DisplayList
            Get
                ' Created on the first read and stored in m_displayList; every later read on the
                ' same instance returns that same object.
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.CircuitNameTemplate.DisplayList()
                End If
                Return m_displayList
            End Get
        End Property

    End Class
End Namespace
