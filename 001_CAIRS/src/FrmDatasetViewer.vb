' Shows a DataSet one table at a time. The constructor lists every table name in the list box and
' binds the grid to the first table. Choosing a name rebinds the grid to that table and retitles
' the window.
Imports System.Data

Public Class FrmDatasetViewer

    Private m_viewingDataset As DataSet

    Public Sub New(ByVal dataSetToView As DataSet)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_viewingDataset = dataSetToView

        BuildViewSelector()

        dgvTable.DataSource = m_viewingDataset.Tables(0)
        ' Setting index 0 raises SelectedIndexChanged, which binds the same first table again and
        ' sets the same title.
        lbViews.SelectedIndex = 0

        SetMyTitleText(m_viewingDataset.Tables(0).TableName)

    End Sub

    Private Sub BuildViewSelector()
        Dim table As DataTable
        For Each table In m_viewingDataset.Tables
            lbViews.Items.Add(table.TableName)
        Next
    End Sub

    Private Sub lbViews_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbViews.SelectedIndexChanged
        ' Tables are looked up by the name shown in the list, so the list text must match a
        ' TableName exactly.
        dgvTable.DataSource = m_viewingDataset.Tables(lbViews.SelectedItem.ToString())
        SetMyTitleText(lbViews.SelectedItem.ToString())
    End Sub

    Private Sub SetMyTitleText(ByVal titleText As String)
        Me.Text = "Report viewer: " & titleText
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
