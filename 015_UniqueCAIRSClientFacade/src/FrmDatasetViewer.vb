Public Class FrmDatasetViewer
    Dim m_viewingDataset As DataSet

    Public Sub New(ByVal dataTable As DataTable)

        ' The Me.InitializeComponent call is required by the Windows Form Designer.
        Me.InitializeComponent()

        m_viewingDataset = New DataSet

        ' A DataTable can belong to only one DataSet, so a copy is added. Adding a table that
        ' already sits in another DataSet would throw.
        m_viewingDataset.Tables.Add(dataTable.Copy())

        Me.LoadData()
    End Sub


    Public Sub New(ByVal dataSetToView As DataSet)

        ' The Me.InitializeComponent call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' The caller's DataSet is kept by reference, so later changes to it show in the grid.
        m_viewingDataset = dataSetToView

        Me.LoadData()
    End Sub

    ''' <summary>
    ''' At least one table is needed, because Tables(0) is read directly. Selecting index 0 raises
    ''' SelectedIndexChanged, which binds the grid and title again by name.
    ''' </summary>
    Private Sub LoadData()

        'Sets the source data
        Me.BuildViewSelector()

        'Loads the Grid
        dgvTable.DataSource = m_viewingDataset.Tables(0)

        'set selected index to one to load the grid
        lbViews.SelectedIndex = 0

        'SetTitle
        Me.SetMyTitleText(m_viewingDataset.Tables(0).TableName)

    End Sub


    Private Sub BuildViewSelector()

        For Each table As DataTable In m_viewingDataset.Tables
            lbViews.Items.Add(table.TableName)
        Next

    End Sub

    Private Sub lbViews_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbViews.SelectedIndexChanged

        'Loads the Grid
        dgvTable.DataSource = m_viewingDataset.Tables(lbViews.SelectedItem.ToString())

        Me.SetMyTitleText(lbViews.SelectedItem.ToString())

    End Sub

    Private Sub SetMyTitleText(ByVal text As String)

        Me.Text = "Report viewer: " + text

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
