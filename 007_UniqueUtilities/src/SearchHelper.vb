Namespace Search

    ''' <summary>
    ''' Search groups a model state carries (the client's search controller stores its group under
    ''' "SearchController_SearchGroup").
    ''' </summary>
    Public NotInheritable Class Helper

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Puts a new AND root group under the key and returns it. A group the model already held
        ''' under the key becomes the root's first child, so what is added to the root narrows the
        ''' caller's search.
        ''' </summary>
        Public Shared Function GetNewRootSearchFromModel(ByVal p_modelState As ModelState, ByVal key As String) As Group
            Dim root As New Group(SearchOperator.AND)
            Dim existing As Group = TryCast(p_modelState.HashTable(key), Group)
            If existing IsNot Nothing Then root.AddGroupToSearch(existing)
            p_modelState.HashTable(key) = root
            Return root
        End Function

        ''' <summary>
        ''' Narrows the search the model holds under the key by the group (018 BillingRun's detail
        ''' lists): the group is added to a new root over the model's search, as GetNewRootSearchFromModel gives.
        ''' </summary>
        Public Shared Sub MergeSearchToModel(ByVal p_modelState As ModelState, ByVal group As Group, ByVal key As String)
            GetNewRootSearchFromModel(p_modelState, key).AddGroupToSearch(group)
        End Sub

    End Class

End Namespace
