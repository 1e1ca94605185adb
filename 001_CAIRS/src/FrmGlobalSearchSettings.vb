' Lets an administrator edit the list of Solr mirror URLs kept in server object storage under the
' SolrMirrors key. On load the stored list is copied into a one-column DataTable bound to the
' grid, so edits in the grid change that table. Save reads the table back, drops blank entries and
' overwrites the stored list. A help menu item shows an HTML explanation of how the mirror URLs
' are used.
Imports System.Data
Imports Unique.Framework.Storage
Imports Unique.Utilities
Public Class FrmGlobalSearchSettings

    ''' <summary>
    ''' Shared between Load and Save; the grid edits this table through data binding.
    ''' </summary>
    Dim m_dtSource As DataTable

    Private Sub FrmGlobalSearchSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_dtSource = New DataTable
        m_dtSource.Columns.Add("MirrorURL")

        Dim mirrors As List(Of String)
        ' If no list is stored, the table stays empty and the grid starts with no rows.
        If ServerObjectStorage.TryGetValue(ObjectStorage.Keys.SolrMirrors, mirrors) Then
            For Each item As String In mirrors
                m_dtSource.Rows.Add(item)
            Next
        End If

        DataGridView1.DataSource = m_dtSource
        DataGridView1.AutoGenerateColumns = True
        ' Fill makes the only column take the full grid width.
        DataGridView1.Columns(0).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DataGridView1.Columns(0).HeaderText = "Solr URL"
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Dim mirrors As New List(Of String)
        For Each dr As DataRow In m_dtSource.Rows
            Dim value As String
            value = StringManip.ObjectToCStr(dr.Item(0))

            If Not String.IsNullOrEmpty(value) Then
                mirrors.Add(value)
            End If
        Next

        'Place it in the object storage 
        ServerObjectStorage.Set(ObjectStorage.Keys.SolrMirrors, mirrors)
    End Sub

    Private Sub SolrMirrorsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SolrMirrorsToolStripMenuItem.Click
        Dim xDiv As XElement
        xDiv = <Div>
                   <h2>Solr Mirror URLs</h2>
                   <div>
								In some installations, we use multiple web servers running its own LORVEBEX and Solr.
								We need to be able to keep the Solr data synchronized across mirrors.
								This will be used by the reindexing operation performed by LORVEBEX and CES.
								In this screen, you can enter the Solr mirror URLs.
								<ol>
                           <li>Make sure to enter it in http://{machine name or ip address}/solr/[core] format. This is needed because the requests will be made across the network (ie) dont use localhost in URL.</li>
                           <li>Make sure that the Solr ports are open</li>
                           <li>When Mirror URLs are present, the reindexing process will use those URLs and not the SolrURL. So make sure that current SolrURL is present in the list.</li>
                       </ol>
                   </div>
               </Div>
        DisplayMessage.ShowHTML("Solr Mirrors", xDiv, 400, 600, Nothing, FormWindowState.Normal, False)
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Closes without saving; unsaved edits are lost unless Save was clicked first.
        Me.Close()
    End Sub
End Class
