Imports System.Diagnostics

Namespace SearchIndex

    ''' <summary>
    ''' The node tree belongs to each instance, but record ids and record data live in Shared
    ''' dictionaries keyed by group name. All trees with the same group name therefore share one id
    ''' pool and see each other's records.
    ''' </summary>
    Public Class GeneralizedSuffixTree

        Private m_rootNode As Node

        Private m_keyIndexMap As List(Of String)
        Public Property IsCaseSensitive As Boolean
        Public Property IsSkipSuffixIndex As Boolean

        ''' <summary>
        ''' Category ids are per instance and given out in first-use order, so the first category
        ''' used gets 0. They are Bytes, so a 257th category makes Count 256 and the conversion
        ''' throws OverflowException.
        ''' </summary>
        Dim m_CategoryKeyDict As New Dictionary(Of String, Byte)

        Private ReadOnly Property CategoryID(p_categoryKey As String) As Byte
            Get
                Dim categoryValue As Byte
                If Not m_CategoryKeyDict.TryGetValue(p_categoryKey, categoryValue) Then
                    categoryValue = m_CategoryKeyDict.Count
                    m_CategoryKeyDict.Add(p_categoryKey, categoryValue)
                End If
                Return categoryValue
            End Get
        End Property

        Private m_GroupName As String
        ''' <summary>
        ''' Shared across every instance for the life of the process; entries are only ever added.
        ''' </summary>
        Private Shared m_InternalKeyGroup As New Dictionary(Of String, Dictionary(Of String, UInt32))
        Private Shared m_NodeDataGroup As New Dictionary(Of String, Dictionary(Of UInt32, INodeData))

        Private ReadOnly Property SharedInternalKeyDict As Dictionary(Of String, UInt32)
            Get
                Dim sharedDict As Dictionary(Of String, UInt32)
                If Not m_InternalKeyGroup.TryGetValue(GroupName, sharedDict) Then
                    sharedDict = New Dictionary(Of String, UInt32)
                    m_InternalKeyGroup.Add(GroupName, sharedDict)
                End If
                Return sharedDict
            End Get
        End Property

        Private ReadOnly Property SharedNodeDataDict As Dictionary(Of UInt32, INodeData)
            Get
                Dim sharedDict As Dictionary(Of UInt32, INodeData)
                If Not m_NodeDataGroup.TryGetValue(GroupName, sharedDict) Then
                    sharedDict = New Dictionary(Of UInt32, INodeData)
                    m_NodeDataGroup.Add(GroupName, sharedDict)
                End If
                Return sharedDict
            End Get
        End Property

        Public ReadOnly Property GroupName() As String
            Get
                Return Me.m_GroupName
            End Get
        End Property

        ''' <summary>
        ''' Gets an internal node key from the given node data query.
        ''' If the internal key cannot be found, this automatically adds the internalkey-nodeData combination
        ''' to the lookup dictionaries and returns a new internal key.
        ''' </summary>
        ''' <param name="p_nodeData">The node data that represents an internal key object.</param>
        ''' <value>Gets an internal node key from the dictionary..</value>
        ''' <returns>The internal node key</returns>
        Private ReadOnly Property InternalNodeKey(p_nodeData As INodeData) As UInt32
            Get
                ' Records are identified by IDToString(). A later record with the same ID text
                ' reuses the first internal key, and the first stored node data object is kept.
                Dim nodeinternalKey As UInt32
                If Not SharedInternalKeyDict.TryGetValue(p_nodeData.IDToString(), nodeinternalKey) Then

                    ' Keys run 0, 1, 2 in order of first insertion within a group.
                    nodeinternalKey = SharedInternalKeyDict.Count
                    SharedInternalKeyDict.Add(p_nodeData.IDToString(), nodeinternalKey)
                    SharedNodeDataDict.Add(nodeinternalKey, p_nodeData)
                End If
                Return nodeinternalKey
            End Get
        End Property

        ''' <summary>
        ''' The group name decides which shared key and data dictionaries this tree uses.
        ''' </summary>
        Public Sub New(p_groupName As String, Optional p_IsCaseSensitive As Boolean = False, Optional p_IsSkipSuffixIndex As Boolean = False)
            Me.m_rootNode = New Node()
            Me.IsCaseSensitive = p_IsCaseSensitive
            Me.IsSkipSuffixIndex = p_IsSkipSuffixIndex
            Me.m_GroupName = p_groupName
        End Sub

        ''' <summary>
        ''' Associates the key to a value created from the given node data.
        ''' </summary>
        ''' <param name="p_key">The key to find the given node data.  If the character count is 0, this does nothing.</param>
        ''' <param name="p_nodeData">The data to be associated with the key.</param>
        ''' <param name="p_categoryKey">The string that represents the category group.</param>
        ''' <remarks>Once you add the item to a certain group or categroy, it is unalterable and permanent data</remarks>
        Public Sub AddItemToIndex(p_key As String, p_nodeData As INodeData, Optional p_categoryKey As String = "Default")
            ' The record and category are registered before the key is checked, so an empty key
            ' still takes an id and a category number but inserts nothing.
            Dim internalKey As UInt32 = InternalNodeKey(p_nodeData)
            Dim groupID As Byte = CategoryID(p_categoryKey)

            ' Queries pass through the same lowering, so stored keys and queries agree. A Nothing
            ' key throws here when the tree is case-insensitive.
            AdjustForCaseSensitivity(p_key)
            ' Only the whole key is inserted, so lookups find it only by prefix.
            If Me.IsSkipSuffixIndex Then
                InsertSuffix(Me.m_rootNode, p_key, True, 0, groupID, internalKey)
            Else
                ' Every suffix is inserted, and only the suffix starting at 0 is marked full.
                ' Example: "abc" stores "abc" as full and "bc" and "c" as partial.
                For index = 0 To p_key.Count - 1
                    InsertSuffix(Me.m_rootNode, p_key, index = 0, index, groupID, internalKey)
                Next
            End If
        End Sub

        ''' <summary>
        ''' ByRef so the caller's variable is replaced by the lowered string.
        ''' </summary>
        Private Sub AdjustForCaseSensitivity(ByRef p_str As String)
            'Convert to lower if case-insensitive
            If Not Me.IsCaseSensitive Then
                p_str = p_str.ToLower()
            End If
        End Sub

        ''' <summary>
        ''' For debugging purpose only
        ''' </summary>
        ''' <param name="nde">The node to start the printing process.</param>
        ''' <param name="level">The level/tab indentation.</param>
        Public Sub PrintTree(Optional ByVal p_key As String = "", Optional nde As Node = Nothing, Optional ByVal level As Integer = 0, Optional ByVal p_path As String = "")
            Debug.Print("")
            If nde Is Nothing Then
                nde = Me.m_rootNode
                Debug.Print("=======================================================" + p_key + "===================================================================")
            End If
            Dim tabs As String = ""
            ' The loop is inclusive, so level 0 already indents by one tab.
            For s As Integer = 0 To level
                tabs += vbTab
            Next

            For Each edg In nde.Edges
                Dim commonChars As String = ""
                If edg.Value.HasImplicitLabels Then
                    For Each c As Char In edg.Value.ImplicitNodeLabels
                        commonChars += c
                    Next
                End If


                Debug.Print(tabs + edg.Key + "{" + commonChars + "}")
                Debug.Print(tabs + vbTab + "Key: " + p_path + edg.Key + commonChars)
                Dim objs As String = ""


                If edg.Value.HasData Then
                    If edg.Value.FullMatchDict IsNot Nothing Then

                        objs += vbCrLf + tabs + "Full match: "
                        For Each kvp As KeyValuePair(Of Byte, NumberRange) In edg.Value.FullMatchDict
                            objs += vbCrLf + tabs + vbTab + kvp.Key.ToString + ": " + kvp.Value.Debug_GetRange
                        Next
                    End If
                    If edg.Value.PartialMatchDict IsNot Nothing Then
                        objs += vbCrLf + tabs + "Partial match: "
                        For Each kvp As KeyValuePair(Of Byte, NumberRange) In edg.Value.PartialMatchDict
                            objs += vbCrLf + tabs + vbTab + kvp.Key.ToString + ": " + kvp.Value.Debug_GetRange
                        Next
                    End If
                End If
                Debug.Print(objs)


                If edg.Value.HasChildNode Then
                    ' The accumulated path lets each child print the full key that leads to it.
                    PrintTree(, edg.Value.ChildNode, level + 1, p_path & edg.Key.ToString & commonChars)
                End If

            Next
        End Sub

#Region "FindMatchingNode(ByVal str As String, ByVal fullMatch As Boolean) As Node"
        ''' <summary>
        ''' When a matching edge exists, the key is inserted along it, splitting the edge where the labels differ.
        ''' When no matching edge exists, a new edge and node is created for the remainder of p_key.
        ''' </summary>
        ''' <param name="p_currentNode">The node to insert/update the suffix of the p_key</param>
        ''' <param name="p_key">The keyword to associate to the data with.  This function doesn't hold any string.</param>
        ''' <param name="p_CurrentCharacterIndex">The index of the key to start from</param>
        ''' <param name="p_internalNodeID">The data to associate with the full key</param>
        ''' <remarks>We are iterating through all possibilble suffixes of the string keyword</remarks>
        Private Sub InsertSuffix(p_currentNode As Node, p_key As String, p_IsWholeWord As Boolean, p_CurrentCharacterIndex As Integer, p_categoryID As Byte, p_internalNodeID As UInt32)
            ' An empty key inserts nothing.
            If String.IsNullOrEmpty(p_key) Then
                Exit Sub
            End If

            Dim matchingEdge As Edge

            'let p_key(p_CurrentCharacterIndex) be c'
            If p_currentNode.Edges.TryGetValue(p_key(p_CurrentCharacterIndex), matchingEdge) Then
                'found the correct edge, p_key(p_CurrentCharacterIndex) exists as a child of the current node.
                'p_key(p_CurrentCharacterIndex) == matchingEdge[0]

                p_CurrentCharacterIndex += 1 'increment p_CurrentCharacterIndex since the char for the correct edge has been matched

                ' The compare bound is min(label count, chars left in key) - 1. When no chars are
                ' left it is -1, the loop is skipped, and the split below happens at 0.
                Dim keyIteratorIndex As Integer = 0  'counts the common chars
                If matchingEdge.HasImplicitLabels Then
                    If matchingEdge.ImplicitNodeLabels.Count > p_key.Count - 1 - p_CurrentCharacterIndex Then
                        keyIteratorIndex = p_key.Count - 1 - p_CurrentCharacterIndex
                    Else
                        keyIteratorIndex = matchingEdge.ImplicitNodeLabels.Count - 1
                    End If
                    'Add the common chars
                    For eI As Integer = 0 To keyIteratorIndex
                        ' Example: edge 'a' with labels "bcd" and key "abx". 'b' matches, 'c'
                        ' differs from 'x', so the edge splits at 1 and the new node gets edges
                        ' 'c' and 'x'.
                        If matchingEdge.ImplicitNodeLabels(eI) <> p_key(p_CurrentCharacterIndex) Then

                            'if p_key is not a suffix, then it should split the current node
                            'and create a child of current node         
                            matchingEdge.SplitEdge(eI)
                            matchingEdge.ChildNode.AddNewEdge(p_key, p_CurrentCharacterIndex, p_categoryID, p_internalNodeID, p_IsWholeWord)
                            Exit Sub

                        End If
                        p_CurrentCharacterIndex += 1
                    Next
                    If keyIteratorIndex < matchingEdge.ImplicitNodeLabels.Count - 1 Then
                        ' The key ended inside the labels. Example: inserting "ab" on 'a'{"bcd"}
                        ' splits at 1, and the data for "ab" lands on this shortened edge.
                        matchingEdge.SplitEdge(keyIteratorIndex + 1)
                        matchingEdge.AddData(p_categoryID, p_internalNodeID, p_IsWholeWord)
                        Exit Sub
                    End If
                End If

                ' The key continues past the end of this edge's labels.
                If p_CurrentCharacterIndex < p_key.Length Then
                    'when any match is found _(we're only writing edges for the suffixes)_<br/>
                    'get the implicit node label, create a child node, and serve the current node as the parent node.
                    If matchingEdge.HasChildNode Then
                        InsertSuffix(matchingEdge.ChildNode, p_key, p_IsWholeWord, p_CurrentCharacterIndex, p_categoryID, p_internalNodeID)
                    ElseIf matchingEdge.HasData Then
                        'Create a child node to take on the remainder of p_key,
                        'and store the data there instead of in the implicitNodeLabels
                        matchingEdge.ChildNode = New Node()
                        matchingEdge.ChildNode.AddNewEdge(p_key, p_CurrentCharacterIndex, p_categoryID, p_internalNodeID, p_IsWholeWord)
                    Else
                        ' An edge with neither child nor data can simply take the remaining chars
                        ' as labels.
                        matchingEdge.AddImplicitLabels(p_key, p_CurrentCharacterIndex)
                        matchingEdge.AddData(p_categoryID, p_internalNodeID, p_IsWholeWord)
                    End If
                Else
                    ' The key ends exactly at the last char of this edge.
                    matchingEdge.AddData(p_categoryID, p_internalNodeID, p_IsWholeWord)
                End If
            Else
                'If no matching edge was found, this means p_key ends in the current node,
                'and needs its own new edge and node.                     
                p_currentNode.AddNewEdge(p_key, p_CurrentCharacterIndex, p_categoryID, p_internalNodeID, p_IsWholeWord)
            End If
        End Sub
#End Region

#Region "GetMatchingEdge(string str) As Edge"

        ''' <summary>
        ''' Returns the edge where str ends as its last char (from any CommonChars, or as the Edge).
        ''' All nodes implicitly have the same edges, starting from the root node.
        ''' </summary>
        ''' <param name="str">The query string.  If empty, it returns null.</param>
        ''' <param name="p_node">The node to check the matching edge and children.</param>
        ''' <param name="currentIndex">The index of the char to search in the str param. Starts with 0.</param>
        ''' <returns>If found, returns the matching edge of the the given node at the given index.  Otherwise, returns null.</returns>
        Private Function GetMatchingEdge(str As String, ByVal p_node As Node, ByVal Optional currentIndex As Integer = 0) As Edge
            ' Returns the edge on which the whole query ends, even when that is partway through
            ' its labels. Returns Nothing on any mismatch or when the path runs out.
            If String.IsNullOrEmpty(str) Then
                Return Nothing
            End If

            Dim currEdge As Edge
            If p_node IsNot Nothing AndAlso p_node.Edges.TryGetValue(str(currentIndex), currEdge) Then

                currentIndex += 1

                'Check the common chars.  This may return, if the string isn't a match,
                'or move the currentIndex forward before the next call.
                If currEdge.HasImplicitLabels Then
                    Dim x As Integer = 0
                    ' Compares only up to the end of the query, so "ab" against 'a'{"bcd"} returns
                    ' that edge and its data for "abcd".
                    Dim max As Integer = Math.Min(currEdge.ImplicitNodeLabels.Count - 1, str.Length - currentIndex - 1)
                    While x <= max
                        If str(currentIndex) <> currEdge.ImplicitNodeLabels(x) Then
                            Return Nothing
                        End If
                        currentIndex += 1
                        x += 1
                    End While
                End If


                If currentIndex < str.Length Then
                    Return Me.GetMatchingEdge(str, currEdge.ChildNode, currentIndex)
                Else
                    'Found the traversing match                
                    Return currEdge
                End If
            Else
                'No matching edge was found for the current letter            
                Return Nothing
            End If
        End Function

#End Region

#Region "GetPartialAndFullMatch(String str) As NodeDataContainer"
        ''' <summary>
        ''' Because suffixes are indexed, the query matches anywhere in a key. Full lists give keys
        ''' starting with the query; partial lists give keys where it starts at a later position. An
        ''' empty query returns an empty container.
        ''' </summary>
        Public Function GetPartialAndFullMatch(str As String, ByVal Optional p_fullMatchItemsToCollectCount As Integer = 20, ByVal Optional p_partialMatchItemsToCollectCount As Integer = 20, ByVal Optional p_category As String = Nothing, ByVal Optional p_skipFullMatchItems As Integer = 0, ByVal Optional p_skipPartialMatchItems As Integer = 0) As NodeDataContainer
            AdjustForCaseSensitivity(str)
            Dim ndc As New NodeDataContainer(m_CategoryKeyDict, p_category, p_fullMatchItemsToCollectCount, p_partialMatchItemsToCollectCount, p_skipFullMatchItems, p_skipPartialMatchItems)

            Dim matchingEdge As Edge = Me.GetMatchingEdge(str, Me.m_rootNode, 0)

            CollectData(matchingEdge, ndc)

            Return ndc
        End Function

        ''' <summary>
        ''' Depth-first over the subtree, stopping once both quotas are reported full. Item order
        ''' follows dictionary enumeration, not relevance or alphabet.
        ''' </summary>
        Private Sub CollectData(edg As Edge, ByRef p_ndc As NodeDataContainer)
            ' If there is no edge or both the full match and partial match lists are full, there is no need to continue collecting data.
            If edg Is Nothing OrElse (p_ndc.IsAllFullMatchItemsCollected AndAlso p_ndc.IsAllPartialMatchItemsCollected) Then
                Exit Sub
            End If

            ' Store the data from the edge.
            p_ndc.CollectDataFromEdge(edg, SharedNodeDataDict)
            If edg.ChildNode IsNot Nothing Then
                For Each childEdge As Edge In edg.ChildNode.Edges.Values
                    CollectData(childEdge, p_ndc)
                Next
            End If
        End Sub
#End Region


#Region "GetSuggestion"

        ''' <summary>
        ''' Counts recursion steps for the debug print and is reset at the start of each public
        ''' GetSuggestion call.
        ''' </summary>
        Dim iterationCounter As Integer

        ''' <summary>
        ''' Returns all of the matching objects/key-value-pairs that exist in the suffix tree.<br/>
        ''' by limiting the lookup of the indexed instances by comparing with the string's failed match count to the error limit.
        ''' </summary>
        ''' <param name="str">The string to search for similar strings</param>
        ''' <param name="errorLimit">Default is 3.  The maximum threshhold of inserted, missing, or transposed characters</param>
        ''' <param name="p_fullMatchItemsToCollectCount">The number of full match items to collect.</param>
        ''' <param name="p_partialMatchItemsToCollectCount">The number of partial match items to collect.</param>
        ''' <returns>Returns a list of the matching objects/key-value-pairs</returns>
        Public Function GetSuggestion(str As String, ByVal Optional errorLimit As Integer = 3, ByVal Optional p_fullMatchItemsToCollectCount As Integer = 20, ByVal Optional p_partialMatchItemsToCollectCount As Integer = 20, ByVal Optional p_category As String = Nothing, ByVal Optional p_skipFullMatchItems As Integer = 0, ByVal Optional p_skipPartialMatchItems As Integer = 0) As NodeDataContainer
            AdjustForCaseSensitivity(str)

            iterationCounter = 0
            ' The recursion fills these: only edges tied at the highest score are kept, and the
            ' starting value of -1 lets the first scored edge replace it.
            Dim bestEdges As New List(Of Edge)
            Dim bestMatchValue As Integer = -1
            GetSuggestion(str, Me.m_rootNode, bestEdges, bestMatchValue, errorLimit, 0, 0)
            Dim ndc As New NodeDataContainer(m_CategoryKeyDict, p_category, p_fullMatchItemsToCollectCount, p_partialMatchItemsToCollectCount, p_skipFullMatchItems, p_skipPartialMatchItems)

            For Each edg In bestEdges
                CollectData(edg, ndc)
            Next
            Debug.Print("GetSuggestion iteration count: " & iterationCounter)
            Return ndc

        End Function

        ''' <summary>
        ''' Finds common match according to the limit.
        ''' Searchs for each char of the node, if char does not match the correct node transition,
        ''' try if was misspelt or corrected in front/middle/back
        ''' </summary>
        ''' <param name="str">The query sting</param>
        ''' <param name="p_node">The start node to iterate from</param>
        ''' <param name="bestEdges">The best matching edges found so far.</param>
        ''' <param name="bestMatchValue">The best match value found so far.</param>
        ''' <param name="errorLimit">The maximum number of insert, delete, or substitution errors to count as
        ''' a match.</param>
        ''' <param name="currentIndex">The current index of str</param>
        ''' <param name="correction">The current number of errors</param>
        Private Sub GetSuggestion(str As String, ByVal p_node As Node, ByRef bestEdges As List(Of Edge), ByRef bestMatchValue As Integer, errorLimit As Integer, currentIndex As Integer, correction As Integer)
            'this won't find anything if s.Length=0
            If String.IsNullOrEmpty(str) OrElse currentIndex >= str.Length OrElse Not IsBestNodePossible(str, bestMatchValue, currentIndex, correction, errorLimit) Then
                Exit Sub
            End If

            iterationCounter += 1

            'let str(currentIndex) be c'
            Dim outEdge As Edge
            If p_node IsNot Nothing Then

                ' On an exact char match the counter is undone because ImplicitNodeIteration
                ' counts the step itself.
                If p_node.Edges.TryGetValue(str(currentIndex), outEdge) Then
                    'found the correct edge, str(currentIndex) exists as a child of the current node.
                    'str(currentIndex) == outEdge[0]
                    iterationCounter -= 1
                    ImplicitNodeIteration(str, p_node, bestEdges, bestMatchValue, outEdge, errorLimit, currentIndex + 1, correction, 0)
                End If

                'TRY IF ... got changed in the front
                If outEdge Is Nothing OrElse (p_node Is Me.m_rootNode AndAlso currentIndex = 0) Then
                    'If current root node is not match to the query string, <br/>
                    'then within the string, traverse from the root node, <br/>
                    'by one node with dictionary data per iteration of the string.<br/>
                    'The indexes and the correction number will increase accordingly.
                    GetSuggestion(str, p_node, bestEdges, bestMatchValue, errorLimit, currentIndex + 1, correction + 1)

                    'TRY TO SKIP CHAR ... got changed in the front
                    'from the current index, look for the child nodes of the current node
                    'Check if the child nodes have child nodes with data
                    For Each outEdge In p_node.Edges.Values
                        'continue at same position in string, but from first implicit node label
                        ImplicitNodeIteration(str, p_node, bestEdges, bestMatchValue, outEdge, errorLimit, currentIndex, correction + 1, 0)
                        'skip the current char by iterating to the next char of the string's index.
                        ImplicitNodeIteration(str, p_node, bestEdges, bestMatchValue, outEdge, errorLimit, currentIndex + 1, correction + 1, 0)
                    Next

                    'TRY IF ... was changed in the middle.

                    Dim transposedString As String = GetTransposedString(str, currentIndex)
                    If transposedString IsNot Nothing Then
                        GetSuggestion(transposedString, p_node, bestEdges, bestMatchValue, errorLimit, currentIndex, correction + 1)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Walks the labels from the offset. The first mismatch records the edge scored up to the
        ''' last matched char, then branches by substitution, extra query char, missing query char
        ''' and swap, each costing one correction.
        ''' </summary>
        Private Sub ImplicitNodeIteration(str As String, ByVal p_node As Node, ByRef bestEdges As List(Of Edge), ByRef bestMatchValue As Integer, edg As Edge, errorLimit As Integer, currentIndex As Integer, correction As Integer, implicitNodeLabelOffset As Integer)
            'set currEdge to the edge for char in its dictionary.
            'Continue until there is an implicitNode label mismatch
            If Not Me.IsBestNodePossible(str, bestMatchValue, currentIndex, correction, errorLimit) Then
                Exit Sub
            End If
            iterationCounter += 1
            If edg.HasImplicitLabels Then 'try match the given char to the current implicit node label iteration
                Dim x As Integer = implicitNodeLabelOffset
                ' Stops at the end of the labels or of the query, whichever comes first.
                Dim max As Integer = Math.Min(edg.ImplicitNodeLabels.Count - 1, x + str.Length - currentIndex - 1)
                While x <= max
                    If str(currentIndex) <> edg.ImplicitNodeLabels(x) Then

                        ' currentIndex - 1 is the last query position that matched.
                        CheckBestEdge(edg, bestEdges, bestMatchValue, currentIndex - 1, correction)

                        'IF ... got changed in the end
                        ImplicitNodeIteration(str, p_node, bestEdges, bestMatchValue, edg, errorLimit, currentIndex + 1, correction + 1, x + 1)

                        'IF ... got changed in the middle
                        ImplicitNodeIteration(str, p_node, bestEdges, bestMatchValue, edg, errorLimit, currentIndex + 1, correction + 1, x)

                        'SKIP CHAR ... got changed in the end
                        'entirely skip current char , but this causes issue
                        ImplicitNodeIteration(str, p_node, bestEdges, bestMatchValue, edg, errorLimit, currentIndex, correction + 1, x + 1)

                        ' The swap keeps the label position, so the swapped char is compared
                        ' against the same label.
                        Dim transposedString As String = GetTransposedString(str, currentIndex)
                        If transposedString IsNot Nothing Then
                            'TRANSPOSE ADJACENT/SWAPPED CHARS

                            'swap current char with the next char.
                            'keep the correct number of errors by incrementing correction
                            ImplicitNodeIteration(transposedString, p_node, bestEdges, bestMatchValue, edg, errorLimit, currentIndex, correction + 1, x)
                        End If

                        ' The branches above cover the rest of the labels, so this call stops.
                        Exit Sub
                    End If
                    currentIndex += 1
                    x += 1
                End While
            End If

            'Successful Match
            'iterate into child node
            If currentIndex < str.Length AndAlso edg.HasChildNode Then
                ' Labels fully matched with query chars left: continue in the child node with no
                ' extra cost.
                GetSuggestion(str, edg.ChildNode, bestEdges, bestMatchValue, errorLimit, currentIndex, correction)
            Else
                ' Query used up, or the edge has no child: score the edge as reached.
                CheckBestEdge(edg, bestEdges, bestMatchValue, currentIndex, correction)
            End If
        End Sub

        ''' <summary>
        ''' Uses the query length as the best index still reachable. The &gt;= keeps ties alive so
        ''' equally good edges are all found.
        ''' </summary>
        Private Function IsBestNodePossible(str As String, bestMatchValue As Integer, currentIndex As Integer, correction As Integer, errorLimit As Integer) As Boolean
            If correction > errorLimit Then
                'The correction limit has been exceeded
                Return False
            Else
                'If the computed match value of the letter iteration is less than the bestMatchValue, 
                'it means there are no good matches coming from the current node.
                Return ComputeBestMatchValue(str.Length, correction) >= bestMatchValue
            End If
        End Function


        Private Sub CheckBestEdge(p_edg As Edge, ByRef bestEdges As List(Of Edge), ByRef bestMatchValue As Integer, currentIndex As Integer, correction As Integer)
            ' A strictly higher score replaces the list and an equal one is appended. There is no
            ' duplicate check, so an edge reached by two paths is listed, and collected, twice.
            If ComputeBestMatchValue(currentIndex, correction) > bestMatchValue Then
                bestEdges.Clear()
                bestEdges.Add(p_edg)
                bestMatchValue = ComputeBestMatchValue(currentIndex, correction)
            ElseIf ComputeBestMatchValue(currentIndex, correction) = bestMatchValue Then
                bestEdges.Add(p_edg)
            End If

        End Sub

        ''' <summary>
        ''' Get the best match value, this method may behave differently.<br/>
        ''' In future if the best match value is calculated by summing.<br/>
        ''' However the simple difference of the currentIndex and correction <br/>
        ''' as exact match gets the highest value.
        ''' </summary>
        ''' <param name="currentIndex">The current index of the string query of the method.</param>
        ''' <param name="correction">The number of corrections performed by the method.</param>
        ''' <returns>The best match value, where the <b><i>higher</i></b> value <i>the better the match</i> is.</returns>
        Private Function ComputeBestMatchValue(currentIndex As Integer, correction As Integer) As Integer
            ' Example: 5 query chars reached with 1 correction scores 4.
            Return currentIndex - correction
        End Function

        Private Function GetTransposedString(str As String, currentIndex As Integer) As String

            ' Returns Nothing at the last char, and when both chars are equal, since the swap
            ' would change nothing.
            If currentIndex + 1 >= str.Length OrElse str(currentIndex) = str(currentIndex + 1) Then
                Return Nothing
            End If

            ' Example: "form" at index 1 becomes "from".
            Dim strChars As Char() = str.ToCharArray()
            Dim temp As Char = strChars(currentIndex)
            strChars(currentIndex) = strChars(currentIndex + 1)
            strChars(currentIndex + 1) = temp
            Return New String(strChars)

        End Function
#End Region


    End Class

    ''' <summary>
    ''' The internal node object. The Node contains <b>node edges</b> of key char and edge object but not the data.
    ''' </summary>
    Public Class Node
        ''' <summary>
        ''' This dictionary's key is the first char after the current node.  Its value contains a single node edge.
        ''' </summary>
        Public Edges As Dictionary(Of Char, Edge)

        Public Sub New()
            Edges = New Dictionary(Of Char, Edge)
        End Sub

        ''' <summary>
        ''' Adds a new edge keyed by the current char, with the rest of the key as labels and the
        ''' data on that edge. Throws if that char already has an edge; callers only call it after
        ''' finding no edge for the char.
        ''' </summary>
        Public Sub AddNewEdge(p_key As String, p_currentCharIndex As Integer, p_categoryID As Byte, p_internalNodeID As UInt32, p_isFullMatch As Boolean)
            Dim nedge As New Edge()
            Edges.Add(p_key.Chars(p_currentCharIndex), nedge)
            If p_currentCharIndex + 1 < p_key.Length Then
                nedge.AddImplicitLabels(p_key, p_currentCharIndex + 1)
            End If
            nedge.AddData(p_categoryID, p_internalNodeID, p_isFullMatch)
        End Sub
    End Class

End Namespace
