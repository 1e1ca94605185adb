' Writes a CSV 411 file from one listing and a column map, then reads the file back from the
' test's own temporary folder.
Imports Unique.CAIRS.Common.Helpers.Export

Public Class HelperInterface411Tests

    ''' <summary>
    ''' A CSV 411 file holds one line per listing, its values in the column map's order; a listing
    ''' name written "SMITH, JOHN" stays one value.
    ''' </summary>
    <Fact>
    Public Sub ACsvListingWhoseNameHoldsACommaStaysOneValue()
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString)
        IO.Directory.CreateDirectory(folder)
        Dim help411 As New Interface411()
        help411.NewRow()
        help411.Format411 = Schema.Interface411.Format411.CSV
        help411.Path = folder
        help411.FileName = "listing.csv"
        help411.Create411Interface_Prevalidate(True)

        Dim listings As New DataTable
        listings.Columns.Add("Listing_Name")
        listings.Columns.Add("Number")
        listings.Rows.Add("SMITH, JOHN", "5551234")
        ' The map's rows name the columns that are written and their order, Listing_Name then
        ' Number, which matches the expected line.
        Dim colMap As New DataTable("Interface_411_Custom_Table")
        colMap.Columns.Add("Table_Name")
        colMap.Columns.Add("Field_Name")
        colMap.Columns.Add("Custom_Name")
        colMap.Rows.Add("PhoneBookListingView", "Listing_Name", "")
        colMap.Rows.Add("PhoneBookListingView", "Number", "")
        Dim ds As New DataSet
        ds.Tables.Add(colMap)
        ' Execute reads the listings and the column map from the model state's DataTable and
        ' DataSet keys.
        Dim ms As New Unique.Utilities.ModelState("Interface411.UPDATE.CREATEINTERFACE")
        ms.HashTable("DataTable") = listings
        ms.HashTable("DataSet") = ds

        help411.Create411Interface_Execute(ms)

        ' One line is expected: the name holding a comma is wrapped in double quotes, and the
        ' number is not.
        Assert.Equal({"""SMITH, JOHN"",5551234"}, IO.File.ReadAllLines(IO.Path.Combine(folder, "listing.csv")))
    End Sub

End Class
