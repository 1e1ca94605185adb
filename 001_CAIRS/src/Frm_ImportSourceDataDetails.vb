' Shows the rows returned by an import project's source query in a grid. The connection string and
' query come from the first row of the first table in the "DataSet" value held by the parent edit
' form. The query runs on that connection, its result is bound to UltraGrid1, and the status bar
' reports elapsed time with column and row counts. Any failure shows an error form and makes
' LoadDetails return False.
Imports Unique.CAIRS.Common

Public Class Frm_ImportSourceDataDetails

    Private m_strConn As String
    Private m_strQuery As String

    Public Sub New(ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        MyBase.New("Import.INSERT.BEGIN", "Import.INSERT", "Import.SELECT", "Import.UPDATE", deleteFunction, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Displays.ApplyStandardGridAppearance(Me.UltraGrid1, False)

    End Sub

    Public Overloads Overrides Function LoadDetails(ByVal detailRecordGuid As Guid) As Boolean

        ' Neither overload uses the Guids passed in, so this one just passes empty Guids on.
        Return LoadDetails(Guid.Empty, Guid.Empty)

    End Function
    Public Overloads Overrides Function LoadDetails(ByVal detailRecordGuid As Guid, ByVal parentSearchGuid As Guid) As Boolean

        Try
            ' A parent form that is not a FrmGenericEditMain makes CType throw here, which ends in
            ' the Catch and returns False.
            Dim DS As DataSet = CType(CType(MdiParent, FrmGenericEditMain).FrmDetailsValueInModelState("DataSet"), DataSet)
            m_strConn = DS.Tables(0).Rows(0)(Schema.ImportProject.Fields.ConnString.ToString).ToString()
            m_strQuery = DS.Tables(0).Rows(0)(Schema.ImportProject.Fields.Query.ToString).ToString()

            Dim objClientDB As New ClientDB.ClientDBHelper(m_strConn)
            objClientDB.OpenConnection()

            Dim dtSource As New DataTable
            Dim startTime As DateTime = DateTime.Now

            Try
                objClientDB.Fill(m_strQuery, dtSource)
                UltraGrid1.DataSource = dtSource
                Refresh()
            Finally
                ' The connection closes even when Fill throws; that exception then reaches the
                ' outer Catch.
                objClientDB.CloseConnection()
            End Try
            ' The elapsed time covers the fill, the grid binding, the refresh and the close, not
            ' only the query.
            Me.ToolStripStatusLabel1.Text = "Query time: " & (DateTime.Now - startTime).ToString & _
            "    Total: " & dtSource.Columns.Count & " columns.   " & dtSource.Rows.Count & " records."

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try

        Return True

    End Function

End Class
