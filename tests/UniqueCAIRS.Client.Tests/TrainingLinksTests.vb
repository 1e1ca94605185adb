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

    ''' <summary>A window whose caption has a link in the list shows it in its ribbon's Help menu, as a video when the list says so.</summary>
    <Fact>
    Public Sub AWindowListsTheLinkKeptUnderItsCaption()
        Dim path As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(CAIRS.TrainingLinksUtility).Assembly.Location), "Resources", "TrainingLinks.XML")
        Dim shipped As String = IO.File.ReadAllText(path)
        Dim running As Boolean = CAIRS.Main.IsRunning
        Try
            Dim links As DataTable = CAIRS.TrainingLinksUtility.GetDataTableFromXML()
            Dim link As DataRow = links.NewRow
            link("Help_Key") = "Country List"
            link("Content_Type") = "Video"
            link("Title") = "Countries"
            link("URL") = "http://training/countries"
            links.Rows.Add(link)
            CAIRS.TrainingLinksUtility.SaveDataTableToXML(links)
            CAIRS.Main.IsRunning = True

            Dim tools As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Country List")
            Using frm As New CAIRS.FrmGenericListMain(tools, New CAIRS.ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.OperatorCountry, "Country List"))
                Dim shown = tools.HelpLinkList.Single()
                Assert.Equal("http://training/countries", shown.Link)
                Assert.Equal("Countries", shown.Title)
                Assert.Equal(Unique.CAIRS.Common.Schema.InMemory.TrainingLinks.ContentType.Video, shown.ContentType)
            End Using
        Finally
            CAIRS.Main.IsRunning = running
            IO.File.WriteAllText(path, shipped)
        End Try
    End Sub

End Class
