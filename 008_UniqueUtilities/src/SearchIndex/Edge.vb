Namespace SearchIndex

    ''' <summary>
    ''' An edge owns the match data for the string that ends at its last label char. Full-match
    ''' lists hold records whose whole key ends here; partial-match lists hold records where a later
    ''' suffix of the key ends here.
    ''' </summary>
    Public Class Edge
        ''' <summary>
        ''' The text for an edge is split up into two parts,
        ''' the first char and the rest (which may be null).
        ''' The first char is used as the key for the parent node's dictionary of children.
        ''' The rest, if non-null, is stored as ImplicitNodeLabels.
        ''' </summary>
        ''' <remarks>The first char is the key to the parent node's dictionary,<br/>
        ''' and all chars concatenated is the key to the target node's dictionary.</remarks>
        Public Property ImplicitNodeLabels As List(Of Char)
        Public Property ChildNode As Node
        ''' <summary>
        ''' Both dictionaries stay Nothing until first written and are created on demand by
        ''' GetListObjectFromDict.
        ''' </summary>
        Public PartialMatchDict As Dictionary(Of Byte, NumberRange)
        Public FullMatchDict As Dictionary(Of Byte, NumberRange)

#Region "Public Methods"

#Region "Has Data/Node/Labels"

        ''' <summary>
        ''' True only when some category list has entries. Lists left empty, for example after a
        ''' lookup created them, do not count.
        ''' </summary>
        Public Function HasData() As Boolean
            ' Check PartialMatchDict
            If PartialMatchDict IsNot Nothing Then
                For Each key As Byte In PartialMatchDict.Keys
                    If PartialMatchDict(key).Any Then
                        Return True
                    End If
                Next
            End If

            ' Check FullMatchDict
            If FullMatchDict IsNot Nothing Then
                For Each key As Byte In FullMatchDict.Keys
                    If FullMatchDict(key).Any Then
                        Return True
                    End If
                Next
            End If

            Return False
        End Function

        Public Function HasChildNode() As Boolean
            Return ChildNode IsNot Nothing
        End Function

        Public Function HasImplicitLabels() As Boolean
            Return ImplicitNodeLabels IsNot Nothing AndAlso ImplicitNodeLabels.Count > 0
        End Function

#End Region

#Region "Populate Data Lists"

        ''' <summary>
        ''' Adds an internal node id to the lookup list of node data keys<br/>.
        ''' for the partial match list or the full match list<br/>.
        ''' for the given category id respectively.
        ''' </summary>
        ''' <param name="p_categoryID">The lookup category for the list of node data keys</param>
        ''' <param name="p_internalNodeID">The internal node id</param>
        Public Sub AddData(p_categoryID As Byte, p_internalNodeID As UInt32, p_isFullMatch As Boolean)
            If p_isFullMatch Then
                ' Goes through the list properties so the dictionary and the category list are
                ' created when missing.
                Me.FullMatchList(p_categoryID).Add(p_internalNodeID)
            Else
                Me.PartialMatchList(p_categoryID).Add(p_internalNodeID)
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Reading this for a new category adds an empty list to the dictionary as a side effect.
        ''' </summary>
        Public ReadOnly Property PartialMatchList(p_categoryID As Byte) As NumberRange
            Get
                Return GetListObjectFromDict(PartialMatchDict, p_categoryID)
            End Get
        End Property

        ''' <summary>
        ''' Reading this for a new category adds an empty list to the dictionary as a side effect.
        ''' </summary>
        Public ReadOnly Property FullMatchList(p_categoryID As Byte) As NumberRange
            Get
                Return GetListObjectFromDict(FullMatchDict, p_categoryID)
            End Get
        End Property

        ''' <summary>
        ''' ByRef so a dictionary created here is written back into the field the caller passed.
        ''' </summary>
        Private Function GetListObjectFromDict(ByRef dict As Dictionary(Of Byte, NumberRange), ByVal p_categoryID As Byte) As NumberRange

            If dict Is Nothing Then
                dict = New Dictionary(Of Byte, NumberRange)()
            End If

            Dim list As NumberRange
            If Not dict.TryGetValue(p_categoryID, list) Then
                list = New NumberRange()
                dict.Add(p_categoryID, list)
            End If

            Return list
        End Function


#Region "Split Edge"

        ''' <summary>
        ''' Splits the current edge instance.
        ''' </summary>
        ''' <remarks>This only handles the splitting of Implicit Node Labels.
        ''' Partial Match List data is split by the node splitting.
        ''' Full match list data stays on the implicit node's edge 
        ''' _(as it represents a full string match)_.
        ''' </remarks>
        Public Sub SplitEdge(p_splitAtIndex As Integer)
            ' Create a new edge to become the <u>new child node's edge</u>.
            Dim newChildEdge As New Edge
            ' The new edge below the split takes over the old child node and, further down, all
            ' match data, so the data stays at the end of the full original label.
            newChildEdge.ChildNode = Me.ChildNode
            ' Create a new node to serve as the child of the current edge.
            Me.ChildNode = New Node()
            ' Update the Child Node's dictionary key with the first char of the remaining str.
            Me.ChildNode.Edges.Add(Me.ImplicitNodeLabels(p_splitAtIndex), newChildEdge)
            ' If there are leftover chars, add them to the new child edge's implicit labels
            If p_splitAtIndex + 1 < Me.ImplicitNodeLabels.Count Then
                ' Example: labels "bcd" split at 1 leave "b" here and add a new node with edge 'c'
                ' labelled "d".
                newChildEdge.AddImplicitLabels(Me.ImplicitNodeLabels.GetRange(p_splitAtIndex + 1, Me.ImplicitNodeLabels.Count - (p_splitAtIndex + 1)))
            End If
            ' Truncate this node's ImplicitNodeLabels to be only the common chars.
            Me.ImplicitNodeLabels.RemoveRange(p_splitAtIndex, (Me.ImplicitNodeLabels.Count - p_splitAtIndex))
            ' A split at 0 leaves no shared chars. Nothing makes HasImplicitLabels false, so
            ' lookups go straight to the child node.
            If Me.ImplicitNodeLabels.Count = 0 Then
                Me.ImplicitNodeLabels = Nothing
            End If
            With newChildEdge
                ' Both dictionaries move, including the full-match one, because the original
                ' string now ends on the new child edge. This edge keeps no data until a caller
                ' adds some.
                .PartialMatchDict = Me.PartialMatchDict
                .FullMatchDict = Me.FullMatchDict
            End With

            ' Reset the original edge objects
            Me.PartialMatchDict = Nothing
            Me.FullMatchDict = Nothing
        End Sub

#End Region

#Region "Add labels to ImplicitNodeLabels"
        ''' <summary>
        ''' Adds all the chars from p_chars to the ImplicitNodeLabels list
        ''' </summary>
        ''' <param name="p_chars">The list of chars that will be added.</param>
        Public Sub AddImplicitLabels(p_chars As IEnumerable(Of Char))
            InitImplicitNodeLabels()
            ImplicitNodeLabels.AddRange(p_chars)
        End Sub

        Private Sub InitImplicitNodeLabels()
            If ImplicitNodeLabels Is Nothing Then
                ImplicitNodeLabels = New List(Of Char)
            End If
        End Sub

        ''' <summary>
        ''' Appends the chars from the start index to the end of the key. A start index at or past
        ''' the end adds nothing but still leaves an empty list.
        ''' </summary>
        Public Sub AddImplicitLabels(p_key As String, p_implicitNodeStartIndex As Integer)
            InitImplicitNodeLabels()
            For index As Integer = p_implicitNodeStartIndex To p_key.Length - 1
                ImplicitNodeLabels.Add(p_key.Chars(index))
            Next
        End Sub
#End Region

#End Region

    End Class

End Namespace
