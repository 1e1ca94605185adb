Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The password filter of the access code and password columns (SystemByteToPasswordDataFilter, as
''' Frm_SwitchConnectionDetails and FrmRemedyInterfaceDetail set it): the cell shows asterisks and keeps its value.
''' </summary>
<Collection("WinForms")>
Public Class PasswordDataFilterTests

    <Fact>
    Public Sub AStoredPasswordShowsAsAsterisksAndKeepsItsValue()
        Using host As New Windows.Forms.Form, grid As New UltraGrid
            host.Controls.Add(grid)
            Dim table As New DataTable
            table.Columns.Add("Password", GetType(String))
            Dim stored As String = "secret"
            table.Rows.Add(New Object() {stored})
            grid.DataSource = table
            Dim column = grid.DisplayLayout.Bands(0).Columns("Password")
            column.Editor = New Infragistics.Win.EditorWithText()
            column.Editor.DataFilter = New CAIRS.SystemByteToPasswordDataFilter

            Dim cell = grid.Rows(0).Cells("Password")
            Assert.Equal("*********", cell.Text)
            ' The shown text taken back as the cell's value gives the stored password, not the asterisks.
            Assert.Same(stored, column.Editor.DataFilter.Convert(New Infragistics.Win.EditorDataFilterConvertArgs(column.Editor, Infragistics.Win.ConversionDirection.DisplayToEditor, cell.Text, cell)))
        End Using
    End Sub

End Class
