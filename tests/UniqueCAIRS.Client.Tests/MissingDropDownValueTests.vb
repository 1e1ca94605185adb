Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.WinGridUtility

''' <summary>
''' Before a grid's changes are saved (UltraGridHelper), a value that a shown drop-down column holds
''' but its list lacks is added to the list, so the selection is kept.
''' </summary>
<Collection("WinForms")>
Public Class MissingDropDownValueTests

    <Fact>
    Public Sub AShownValueMissingFromItsListIsAddedToTheList()
        Dim ds As New DataSet
        Dim sets As DataTable = ds.Tables.Add("Sets")
        sets.Columns.Add("Location", GetType(String))
        sets.Rows.Add("Lobby")
        Dim list As DataTable = ds.Tables.Add("DropDown_Location")
        list.Columns.Add("ValueKEY", GetType(String))
        list.Columns.Add("DataVALUE", GetType(String))
        list.Rows.Add("Office 2", "Office 2")

        Using form As New Form, grid As New UltraGrid With {.Dock = DockStyle.Fill}
            form.Controls.Add(grid)
            grid.DataSource = sets
            form.Show()
            Application.DoEvents()

            UltraGridHelper.PopulateMissingDropDownValuesFromUltraGridToDataSet(ds, grid)
        End Using

        Assert.Equal(1, list.Select("ValueKEY = 'Lobby'").Length)
    End Sub

End Class
