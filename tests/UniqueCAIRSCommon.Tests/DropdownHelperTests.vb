''' <summary>
''' Checks that BuildKeyValueDropdown pairs each key with the name at the same index, in the
''' ValueKEY and DataVALUE columns.
''' </summary>
Public Class DropdownHelperTests

    <Fact>
    Public Sub KeyValueDropdownShowsTheGivenNames()
        Dim dt As DataTable = New DropdownHelper().BuildKeyValueDropdown("Action", New String() {"Add", "Skip"}, New String() {"Add Record", "Leave Out"}, Nothing)
        Assert.Equal("Add", dt.Rows(0)("ValueKEY"))
        Assert.Equal("Add Record", dt.Rows(0)("DataVALUE"))
        Assert.Equal("Leave Out", dt.Rows(1)("DataVALUE"))
    End Sub

End Class
