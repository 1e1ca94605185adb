' Runs the UGrid's non-public search filter over a one-row table and returns the count of rows
' that the bound BindingSource keeps. Before the handler is invoked, the search control's text box
' is set directly and m_AllData is seeded by reflection.
Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid

''' <summary>The search box's filter over a UGrid's rows (BasicGridFilterForSearchControl).</summary>
Public Class UGridSearchFilterTests

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>The rows of a one-row table (Name Jones, City Leeds) that the search text keeps.</summary>
    Private Shared Function RowsKept(ByVal searchText As String) As Integer
        Dim data As New DataTable
        data.Columns.Add("Name", GetType(String))
        data.Columns.Add("City", GetType(String))
        data.Rows.Add("Jones", "Leeds")
        Using grid As New UltraGrid, search As New CAIRS.GridSearchControl
            Dim source As New BindingSource With {.DataSource = data}
            grid.DataSource = source
            Dim formatter As New CAIRS.UGrid(grid, "TdmToVoipProjectItems.LIST.GetItemsForBulkProject", Guid.Empty) With {.SearchControl = search}
            GetType(CAIRS.UGrid).GetField("m_AllData", Flags).SetValue(formatter, data)
            DirectCast(GetType(CAIRS.GridSearchControl).GetProperty("txtSearchText", Flags).GetValue(search), Control).Text = searchText
            GetType(CAIRS.UGrid).GetMethod("BasicGridFilterForSearchControl", Flags).Invoke(formatter, {search, EventArgs.Empty})
            Return source.Count
        End Using
    End Function

    <Fact>
    Public Sub AFieldTermAfterAFreeTextWordFiltersByBoth()
        ' "Leeds" matches the City as free text and Name:(=Jones) matches the Name field, so the
        ' single row passes both terms and is kept.
        Assert.Equal(1, RowsKept("Leeds Name:(=Jones)"))
    End Sub

    <Fact>
    Public Sub AnAsteriskInAFreeTextWordIsMatchedAsItself()
        ' "Le*ds" would match Leeds if the asterisk were a wildcard, so a count of zero shows it
        ' is compared literally.
        Assert.Equal(0, RowsKept("Le*ds"))
    End Sub

End Class
