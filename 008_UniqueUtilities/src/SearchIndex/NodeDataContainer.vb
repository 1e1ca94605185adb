' Gathers search results from graph edges into per-category lists, keeping full matches apart from
' partial matches. Each edge holds a NumberRange of node IDs for each category ID.
' CollectDataFromEdge expands those ranges and resolves each ID through a shared ID-to-node
' dictionary. It stops filling a list group once its total reaches the requested count. Skip
' counts are consumed first, so results can be paged across edges and categories.
Imports Newtonsoft.Json

Namespace SearchIndex

    Public Class NodeDataContainer

        Public Property PartialMatchItems As New Dictionary(Of String, List(Of INodeData))
        Public Property FullMatchItems As New Dictionary(Of String, List(Of INodeData))

        ''' <summary>
        ''' Key into the edge's Byte-keyed dictionaries for Category; it is left at zero and unused
        ''' when Category is Nothing.
        ''' </summary>
        Private m_categoryID As Byte

        Private m_CategoryKeyDict As Dictionary(Of String, Byte)

        ''' <summary>
        ''' A Nothing category selects every category in p_CategoryKeyDict. A category name missing
        ''' from that dictionary throws here, before any list is created.
        ''' </summary>
        Public Sub New(ByVal p_CategoryKeyDict As Dictionary(Of String, Byte), _
                       ByVal p_category As String, _
                       ByVal p_fullMatchItemsToCollectCount As Integer, _
                       ByVal p_partialMatchItemsToCollectCount As Integer, _
                       ByVal p_skipFullMatchItems As Integer, _
                       ByVal p_skipPartialMatchItems As Integer)
            m_CategoryKeyDict = p_CategoryKeyDict

            Category = p_category
            FullMatchItemsToCollectCount = p_fullMatchItemsToCollectCount
            PartialMatchItemsToCollectCount = p_partialMatchItemsToCollectCount
            SkipFullMatchItemsCount = p_skipFullMatchItems
            SkipPartialMatchItemsCount = p_skipPartialMatchItems

            ' Lookup the category ID.
            If p_category IsNot Nothing Then
                If Not p_CategoryKeyDict.ContainsKey(p_category) Then _
                    Throw New Exception("The specified category '" & p_category & "' is not stored within the search index.")
                p_CategoryKeyDict.TryGetValue(p_category, m_categoryID)
            End If

            InitDictionary()
        End Sub

        ''' <summary>
        ''' Every category that can be collected gets an empty list up front, so
        ''' CollectDataForCategory can index targetDict(p_category) without a missing-key error.
        ''' </summary>
        Private Sub InitDictionary()
            If Category Is Nothing Then
                For Each l_category In m_CategoryKeyDict.Keys
                    PartialMatchItems.Add(l_category, New List(Of INodeData))
                    FullMatchItems.Add(l_category, New List(Of INodeData))
                Next
            Else
                PartialMatchItems.Add(Category, New List(Of INodeData))
                FullMatchItems.Add(Category, New List(Of INodeData))
            End If
        End Sub

        Public ReadOnly Property HasData() As Boolean
            Get
                If GetTotalItemCount(PartialMatchItems) > 0 OrElse GetTotalItemCount(FullMatchItems) > 0 Then
                    Return True
                End If
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The count is summed over all categories, so the target applies to the whole container
        ''' rather than to each category.
        ''' </summary>
        Public ReadOnly Property IsAllFullMatchItemsCollected() As Boolean
            Get
                Return GetTotalItemCount(FullMatchItems) >= FullMatchItemsToCollectCount
            End Get
        End Property
        Public ReadOnly Property IsAllPartialMatchItemsCollected() As Boolean
            Get
                Return GetTotalItemCount(PartialMatchItems) >= PartialMatchItemsToCollectCount
            End Get
        End Property

        ''' <summary>
        ''' Check whether the data container collects data from all categories.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property IsCollectAllCategory() As Boolean
            Get
                Return Category Is Nothing
            End Get
        End Property

        ''' <summary>
        ''' Assumes every key maps to a list, which InitDictionary guarantees; a Nothing list would
        ''' throw on Count.
        ''' </summary>
        Private Function GetTotalItemCount(ByVal dict As Dictionary(Of String, List(Of INodeData))) As Integer
            Dim l_totalItems As Integer = 0
            For Each l_category In dict.Keys
                Dim l_list As List(Of INodeData)
                dict.TryGetValue(l_category, l_list)
                l_totalItems = l_totalItems + l_list.Count
            Next
            Return l_totalItems
        End Function

        Public Property Category As String

        Public Property FullMatchItemsToCollectCount As Integer
        Public Property PartialMatchItemsToCollectCount As Integer
        ''' <summary>
        ''' The skip counts are passed ByRef, so VB copies the updated value back into the property
        ''' after each call. They shrink as whole category lists are passed over, and drop to zero
        ''' once items are taken, which lets the skip carry over to later categories and edges.
        ''' </summary>
        Public Property SkipFullMatchItemsCount As Integer
        Public Property SkipPartialMatchItemsCount As Integer

        ''' <summary>
        ''' Within each category, partial matches are collected before full matches. In the
        ''' all-category case, categories are visited in dictionary order, and that order decides
        ''' which items the shared skip and cap consume.
        ''' </summary>
        Public Sub CollectDataFromEdge(ByVal edg As Edge, ByVal p_SharedNodeDataDict As Dictionary(Of UInt32, INodeData))
            If edg.HasData() Then
                ' Use the new NumberRange class to hold the set of data noded on the edge.
                If IsCollectAllCategory Then
                    For Each categoryName In m_CategoryKeyDict
                        CollectDataForCategory(p_SharedNodeDataDict, edg.PartialMatchDict, PartialMatchItems, categoryName.Key, categoryName.Value, _
                                               PartialMatchItemsToCollectCount, SkipPartialMatchItemsCount)
                        CollectDataForCategory(p_SharedNodeDataDict, edg.FullMatchDict, FullMatchItems, categoryName.Key, categoryName.Value, _
                                               FullMatchItemsToCollectCount, SkipFullMatchItemsCount)
                    Next
                Else
                    CollectDataForCategory(p_SharedNodeDataDict, edg.PartialMatchDict, PartialMatchItems, Category, m_categoryID, _
                                           PartialMatchItemsToCollectCount, SkipPartialMatchItemsCount)
                    CollectDataForCategory(p_SharedNodeDataDict, edg.FullMatchDict, FullMatchItems, Category, m_categoryID, _
                                           FullMatchItemsToCollectCount, SkipFullMatchItemsCount)
                End If
            End If
        End Sub

        Private Sub CollectDataForCategory(ByVal p_SharedNodeDataDict As Dictionary(Of UInt32, INodeData), _
                                           ByVal srcDict As Dictionary(Of Byte, NumberRange), _
                                           ByRef targetDict As Dictionary(Of String, List(Of INodeData)), _
                                           ByVal p_category As String, _
                                           ByVal p_categoryID As Byte, _
                                           ByVal p_max As Integer, _
                                           ByRef p_skip As Integer)
            ' p_max caps the total across all categories in targetDict, so a full container
            ' ignores every further edge and category.
            If srcDict Is Nothing OrElse Not (GetTotalItemCount(targetDict) < p_max) Then Return
            Dim r As NumberRange = Nothing
            If srcDict.TryGetValue(p_categoryID, r) Then
                Dim lst As List(Of UInt32) = r.ToList
                ' If p_skip covers the whole list, nothing is taken and the skip shrinks by the
                ' list length. For example, a skip of 7 over 4 IDs leaves 3 for the next list.
                If lst.Count > p_skip Then
                    ' VB evaluates the upper bound once, before the loop. Example: p_skip = 3,
                    ' p_max = 5, 1 item already held, and 10 IDs. The bound is Min(9, 3 + 5 - 1 -
                    ' 1) = 6, so indices 3 to 6 add 4 items and reach the cap.
                    For i As Integer = p_skip To Math.Min(lst.Count - 1, p_skip + p_max - GetTotalItemCount(targetDict) - 1)
                        Dim l_ID As UInt32 = lst(i)
                        targetDict(p_category).Add(p_SharedNodeDataDict(l_ID))
                    Next
                    ' Once items have been taken, the skip is fully used, so following categories
                    ' and edges start from their first ID.
                    p_skip = 0
                Else
                    ' Skip over the items assigned to the categoryName.
                    p_skip -= lst.Count
                End If
            End If
        End Sub
    End Class

End Namespace
