Imports Unique.Utilities
Imports Infragistics.Win.UltraWinTree

''' <summary>
''' A tree for picking an associated record (SiteSelector: a site). The list action's model state
''' carries the records as a DataSet whose tables are related parent to child (the root table
''' first, RootTableName); the derived control names the state items that hold that DataSet
''' (StateItemAssociatedDataset), the name of the column with each record's GUID
''' (StateItemAssociatedAssociatedGuidField; "GUID" when absent) and the name of the field of the
''' edited record that the pick is stored in (StateItemRecordGuidField). Selecting a node raises
''' AssociationSelectionChanged with its GUID; a double-click raises AssociationDoubleClicked, and a
''' double-click or Enter raises AssociationSelectionFinalized.
''' </summary>
Public MustInherit Class AssociationSelector
    Inherits System.Windows.Forms.UserControl

    Public Event AssociationSelectionChanged(ByVal sender As Object, ByVal selectedAssociationGuid As Guid)
    Public Event AssociationSelectionFinalized(ByVal sender As Object)
    Public Event AssociationDoubleClicked(ByVal sender As Object, ByVal e As AssociationDoubleClickEventArgs)

    Protected WithEvents utrData As UltraTree
    ''' <summary>The records shown (Nothing before Initialize).</summary>
    Protected m_dsAssociatedData As DataSet
    Private m_guidFieldName As String = "GUID"
    Private m_recordGuidFieldName As String

    Public Sub New()
        MyBase.New()
        utrData = New UltraTree With {.Name = "utrData", .Dock = DockStyle.Fill, .HideSelection = False}
        Me.Controls.Add(utrData)
    End Sub

#Region "What the derived control names"

    ''' <summary>True when child rows have the columns of their parent rows (sites under sites).</summary>
    Protected MustOverride ReadOnly Property ChildDataSchemaMatchesParentData As Boolean
    ''' <summary>The tables of the tree, the root table first.</summary>
    Protected MustOverride Function AssociatedDataTableList() As List(Of DataTable)
    Protected MustOverride ReadOnly Property RootTableName As String
    Protected MustOverride ReadOnly Property StateItemAssociatedAssociatedGuidField As String
    Protected MustOverride ReadOnly Property StateItemAssociatedDataset As String
    Protected MustOverride ReadOnly Property StateItemRecordGuidField As String

#End Region

#Region "Loading"

    ''' <summary>
    ''' Shows the records of a list action's model state (the DataSet under
    ''' StateItemAssociatedDataset). False when the model state holds no such DataSet.
    ''' </summary>
    Public Function Initialize(ByVal modelState As ModelState) As Boolean
        If modelState Is Nothing OrElse Not modelState.HashTable.Contains(StateItemAssociatedDataset) Then Return False
        Dim ds As DataSet = TryCast(modelState.HashTable(StateItemAssociatedDataset), DataSet)
        If ds Is Nothing OrElse Not ds.Tables.Contains(RootTableName) Then Return False

        m_dsAssociatedData = ds
        m_guidFieldName = "GUID"
        If modelState.HashTable.Contains(StateItemAssociatedAssociatedGuidField) Then
            Dim fieldName As String = StringManip.ObjectToCStr(modelState.HashTable(StateItemAssociatedAssociatedGuidField))
            If Not String.IsNullOrEmpty(fieldName) Then m_guidFieldName = fieldName
        End If
        m_recordGuidFieldName = If(modelState.HashTable.Contains(StateItemRecordGuidField), StringManip.ObjectToCStr(modelState.HashTable(StateItemRecordGuidField)), Nothing)

        utrData.DataMember = RootTableName
        utrData.DataSource = m_dsAssociatedData
        Return True
    End Function

    ''' <summary>The field of the edited record the picked GUID belongs in (Nothing when the model state named none).</summary>
    Public ReadOnly Property RecordGuidFieldName As String
        Get
            Return m_recordGuidFieldName
        End Get
    End Property

    ''' <summary>Key columns are not shown; child rows show the columns their parent rows show when their schema matches.</summary>
    Private Sub utrData_ColumnSetGenerated(ByVal sender As Object, ByVal e As ColumnSetGeneratedEventArgs) Handles utrData.ColumnSetGenerated
        Dim tables As List(Of DataTable) = AssociatedDataTableList()
        Dim rootTable As DataTable = If(tables Is Nothing OrElse tables.Count = 0, Nothing, tables(0))
        For Each column As UltraTreeNodeColumn In e.ColumnSet.Columns
            Dim hidden As Boolean = column.DataType Is GetType(Guid)
            If Not hidden AndAlso ChildDataSchemaMatchesParentData AndAlso rootTable IsNot Nothing AndAlso e.ColumnSet.Key <> rootTable.TableName Then
                hidden = Not rootTable.Columns.Contains(column.Key)
            End If
            column.Visible = Not hidden
        Next
    End Sub

#End Region

#Region "Selection"

    ''' <summary>The GUID of the selected record (Guid.Empty when none is selected).</summary>
    Public ReadOnly Property SelectedAssociationGuid As Guid
        Get
            Return GuidOfNode(utrData.SelectedNode)
        End Get
    End Property

    ''' <summary>A column of the selected record (Nothing when none is selected or the record has no such column).</summary>
    Default Public ReadOnly Property SelectedNodeValue(ByVal fieldName As String) As Object
        Get
            Return ValueOfNode(utrData.SelectedNode, fieldName)
        End Get
    End Property

    ''' <summary>Selects the record with this GUID, opening its parents; False when the tree holds none.</summary>
    Public Function SelectAssociation(ByVal associationGuid As Guid) As Boolean
        Dim node As UltraTreeNode = FindNode(utrData.Nodes, associationGuid)
        If node Is Nothing Then Return False
        Dim parent As UltraTreeNode = node.Parent
        While parent IsNot Nothing
            parent.Expanded = True
            parent = parent.Parent
        End While
        node.Selected = True
        Return True
    End Function

    Private Function FindNode(ByVal nodes As TreeNodesCollection, ByVal associationGuid As Guid) As UltraTreeNode
        For Each node As UltraTreeNode In nodes
            If GuidOfNode(node) = associationGuid Then Return node
            Dim found As UltraTreeNode = FindNode(node.Nodes, associationGuid)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    Private Function GuidOfNode(ByVal node As UltraTreeNode) As Guid
        Return GuidHelper.ObjectToGuid(ValueOfNode(node, m_guidFieldName))
    End Function

    Private Shared Function ValueOfNode(ByVal node As UltraTreeNode, ByVal fieldName As String) As Object
        If node Is Nothing Then Return Nothing
        Dim row As DataRow = TryCast(node.ListObject, DataRow)
        If row Is Nothing OrElse String.IsNullOrEmpty(fieldName) OrElse Not row.Table.Columns.Contains(fieldName) Then Return Nothing
        Return row(fieldName)
    End Function

    Private Sub utrData_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles utrData.AfterSelect
        RaiseEvent AssociationSelectionChanged(Me, GuidOfNode(TryCast(e.Node, UltraTreeNode)))
    End Sub

    Private Sub utrData_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As TreeNodeMouseClickEventArgs) Handles utrData.NodeMouseDoubleClick
        Dim node As UltraTreeNode = TryCast(e.Node, UltraTreeNode)
        If node Is Nothing Then Exit Sub
        RaiseEvent AssociationDoubleClicked(Me, New AssociationDoubleClickEventArgs(node, m_guidFieldName))
        RaiseEvent AssociationSelectionFinalized(Me)
    End Sub

    Private Sub utrData_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles utrData.KeyDown
        If e.KeyCode = Keys.Enter AndAlso utrData.SelectedNode IsNot Nothing Then
            e.Handled = True
            RaiseEvent AssociationSelectionFinalized(Me)
        End If
    End Sub

#End Region

    ''' <summary>The node double-clicked and its record.</summary>
    Public Class AssociationDoubleClickEventArgs
        Inherits EventArgs

        Private ReadOnly m_node As UltraTreeNode
        Private ReadOnly m_guidFieldName As String

        ''' <param name="guidFieldName">The column that holds the record's GUID.</param>
        Public Sub New(ByVal node As UltraTreeNode, ByVal guidFieldName As String)
            m_node = node
            m_guidFieldName = guidFieldName
        End Sub

        Public ReadOnly Property Node As UltraTreeNode
            Get
                Return m_node
            End Get
        End Property

        ''' <summary>A column of the node's record (Nothing when it has no such column).</summary>
        Default Public ReadOnly Property FieldValue(ByVal fieldName As String) As Object
            Get
                Return ValueOfNode(m_node, fieldName)
            End Get
        End Property

        Public ReadOnly Property AssociationGUID As Guid
            Get
                Return GuidHelper.ObjectToGuid(FieldValue(m_guidFieldName))
            End Get
        End Property
    End Class

End Class
