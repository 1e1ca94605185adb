' Checks Display.Utilities.ParseSearchTextFromUser, which turns search-box text into a
' Search.Group tree of items.
Imports Unique.Utilities

''' <summary>
''' A list's search box (Display.Utilities.ParseSearchTextFromUser): "Column:text" searches that column, any other word
''' searches all fields.
''' </summary>
Public Class DisplaySearchTextTests

    ''' <summary>
    ''' Flattens the group and its nested groups, depth first, so the test can check items wherever
    ''' the parser put them.
    ''' </summary>
    Private Shared Function AllItems(ByVal group As Search.Group) As List(Of Search.Item)
        Dim items As New List(Of Search.Item)(group.Items)
        For Each child As Search.Group In group.Groups
            items.AddRange(AllItems(child))
        Next
        Return items
    End Function

    <Fact>
    Public Sub AWordThatNamesAColumnWithoutAColonSearchesAllFields()
        Dim columns As New Search.SearchColumnList From {New Search.SearchColumn("Building", False, "Building", GetType(String))}

        Dim items = AllItems(Unique.CAIRS.Common.Display.Utilities.ParseSearchTextFromUser("Building 5", columns))

        ' Building is a column name, yet without a colon it stays a plain word with no field name.
        Assert.Equal({"Building", "5"}, items.Select(Function(i) CStr(i.ParameterValue)).ToArray())
        Assert.All(items, Sub(i) Assert.Equal(String.Empty, i.FieldName))
    End Sub

End Class
