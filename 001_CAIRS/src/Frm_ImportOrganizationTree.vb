Public Class Frm_ImportOrganizationTree

    ''' <summary>
    ''' DataSource and the four column fields must be set before the form is shown, because
    ''' ConstructView and SetNode read them unchecked.
    ''' </summary>
    Public DataSource As DataTable
    'Data source.
    Private m_dv As DataView
    'Columns and their initial values to aid hierarchical layout.
    Public IDColumn As DataColumn
    Public ParentIDColumn As DataColumn
    Public NodeColumn As DataColumn
    Public PeerColumn As DataColumn
    Public RootValue As Object = DBNull.Value

    Private maxDepth As Integer = -1
    Private maxLevel As Integer = -1
    Private maxPath As String
    Private Sub Frm_ImportOrganizationTree_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DrawTree()
    End Sub

    Private Sub DrawTree()

        ' Make sure a valid dataview has been constructed.
        If m_dv Is Nothing Then
            ConstructView()
        End If
        ' If it's valid, iterate hierarchy to construct the TreeView.
        SetNode()

    End Sub

    Private Sub ConstructView()

        ' FindRows searches on the sort key, so sorting by the parent ID column is what lets
        ' SetNode look up children by parent.
        m_dv = New DataView(DataSource, "", ParentIDColumn.ColumnName, DataViewRowState.CurrentRows)

    End Sub

    ' Iterate the hierarchy to construct the TreeView
    Private Sub SetNode(Optional ByVal currentNode As TreeNode = Nothing, _
        Optional ByVal parentId As Object = Nothing, Optional ByVal depthCount As Integer = 1, _
        Optional ByVal path As String = "", Optional ByVal level As Integer = 1)

        'depthCount is used to track the depth of this call stack.
        'If depthCount > maxDepth, then it becomes the new maxDepth and path is updated to the latest 
        'longest path. maxPath should be the path of the longest path at the end of the recursion.

        'MaxLevel is used to track the recommended level of peering. It's almost the maximum depth but should stop
        'when it encounters a peer.

        If parentId Is Nothing Then
            ' A top-level call looks for rows whose parent equals RootValue, which is DBNull
            ' unless set.
            parentId = RootValue
        End If

        ' Get the DataRowView for the children of parentId
        Dim rvChildren() As DataRowView = m_dv.FindRows(parentId)
        If rvChildren.Length > 0 Then
            ' Depth and path are recorded only where children exist, so maxPath ends at the
            ' deepest parent, not at a leaf. Root rows alone give maxDepth 1 and an empty path.
            If depthCount > maxDepth Then
                maxDepth = depthCount
                maxPath = path
            End If
            If level > maxLevel Then
                maxLevel = level
            End If
        End If

        For Each rvChild As DataRowView In rvChildren

            Dim currentpath As String = path
            Dim currentNode_ As TreeNode
            Dim currentLevel As Integer = level
            Dim displayText As String = rvChild(IDColumn.ColumnName).ToString() + ". " + rvChild(NodeColumn.ColumnName).ToString()

            ' Peer rows keep their parent's level, so maxLevel counts only non-peer steps. A
            ' DBNull peer value makes CBool throw.
            If Not CBool(rvChild(PeerColumn.ColumnName)) Then

                currentLevel += 1

            Else
                displayText += " (Peer)"

            End If

            If currentNode Is Nothing Then

                currentNode_ = TreeView1.Nodes.Add(displayText)

            Else

                currentNode_ = currentNode.Nodes.Add(displayText)

                'If not moving down the current node, the path should not change.
                currentpath += "\"
            End If

            ' Names over five characters are cut in the path, so ID 12 "Finance" becomes "12.
            ' Finan...".
            If rvChild(NodeColumn.ColumnName).ToString().Length > 5 Then

                currentpath += rvChild(IDColumn.ColumnName).ToString() + ". " + _
                    rvChild(NodeColumn.ColumnName).ToString().Substring(0, 5) + "..."

            Else

                currentpath += rvChild(IDColumn.ColumnName).ToString() + ". " + _
                    rvChild(NodeColumn.ColumnName).ToString()


            End If

            ' Recursively add the child nodes of rvChild
            SetNode(currentNode_, rvChild(IDColumn.ColumnName), depthCount + 1, currentpath, currentLevel)

        Next
    End Sub

    
    Private Sub Frm_ImportOrganizationTree_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        DrawTree()
        ' Without root rows, maxDepth and maxLevel stay -1 and maxPath stays Nothing, which shows
        ' as empty.
        lblStatus.Text = "Max Depth: " + maxDepth.ToString + "   Recommended Level: " + maxLevel.ToString + _
            "    Path: " + maxPath
    End Sub
End Class
