''' <summary>The training links list (Frm_TrainingLinksMenu), kept in the file that the client ships beside CAIRS.exe.</summary>
Public Class TrainingLinksTests

    <Fact>
    Public Sub TheShippedListOpensEmptyAndShowsALinkAddedToIt()
        Dim path As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CAIRS.TrainingLinksUtility).Assembly.Location), "Resources", "TrainingLinks.XML")
        Dim shipped As String = IO.File.ReadAllText(path)
        Try
            Assert.Equal(0, CAIRS.TrainingLinksUtility.GetDataSetFromXML().Tables(0).Rows.Count)

            ' As the add link dialog saves: the list read again, the link appended, the list written.
            Dim links As DataTable = CAIRS.TrainingLinksUtility.GetDataTableFromXML()
            Dim link As DataRow = links.NewRow
            link("Help_Key") = "FrmManufacturerMenu"
            link("Title") = "Manufacturers"
            link("URL") = "http://training/manufacturers"
            links.Rows.Add(link)
            CAIRS.TrainingLinksUtility.SaveDataTableToXML(links)

            Dim shown As DataTable = CAIRS.TrainingLinksUtility.GetDataSetFromXML().Tables(0)
            Assert.Equal(1, shown.Rows.Count)
            Assert.Equal("http://training/manufacturers", shown.Rows(0)("URL"))
        Finally
            IO.File.WriteAllText(path, shipped)
        End Try
    End Sub

End Class
