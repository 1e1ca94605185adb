Imports Unique.CAIRS.UI.CustomReport.Controls

<Collection("WinForms")>
Public Class CustomReportGridResourcesTests

    ''' <summary>
    ''' The custom report window's grid reads its styles and tree node images from its resources as
    ''' it is made (InitializeComponent): a Custom Report Template's New stopped there.
    ''' </summary>
    <Fact>
    Public Sub NewGrid_ReadsItsStylesAndNodeImages()
        Using grid As New CustomReportGrid()
            Assert.NotNull(grid.fg.Tree.NodeImageCollapsed)
            Assert.NotNull(grid.fg.Tree.NodeImageExpanded)
        End Using
    End Sub
End Class
