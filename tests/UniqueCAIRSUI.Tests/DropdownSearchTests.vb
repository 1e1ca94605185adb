' Drives the searchable drop-down through its Infragistics IValueList interface on a shown form.
' NewList binds a three-column table keyed by SetGUID and displaying Location. Typed text is
' matched to a row and gives back its key and index, which the owner then selects. Unknown text
' gives DBNull unless dynamic adds are allowed, and a key maps back to its text.
Imports Infragistics.Win
Imports Unique.CAIRS.UI.UICore.Controls

<Collection("WinForms")>
Public Class DropdownSearchTests

    Private Shared Function NewList(form As Form) As DropdownSearch
        Dim table As New DataTable("Sets")
        table.Columns.Add("SetGUID", GetType(String))
        table.Columns.Add("Extension", GetType(String))
        table.Columns.Add("Location", GetType(String))
        table.Rows.Add("a1", "4100", "Lobby")
        table.Rows.Add("b2", "4101", "Office 2")
        Dim list As New DropdownSearch()
        form.Controls.Add(list)
        form.Show()
        list.SetDataBinding(table, "SetGUID", "Location")
        ' The form is shown and messages are pumped after binding, so the control has a handle and
        ' has processed the binding before it is queried.
        Application.DoEvents()
        Return list
    End Function

    <Fact>
    Public Sub TypedText_FindsItsRow_WhichTheOwnerSelects()
        Using form As New Form()
            Dim list As DropdownSearch = NewList(form)
            Dim valueList As IValueList = list
            Dim index As Integer = -1

            ' 'off' is a lowercase fragment of 'Office 2', and the test expects it to match that
            ' row, giving key b2 at index 1.
            Dim value As Object = valueList.GetValue("off", index)
            valueList.SelectedItemIndex = index

            Assert.Equal("b2", value)
            Assert.Equal(1, index)
            Assert.Equal("Office 2", list.grdPickList.ActiveRow.Cells("Location").Value)
            Assert.Equal("b2", list.SelectedDropdownValue())
            Assert.Equal("Office 2", list.SelectedDropdownText())
            Assert.True(list.SelectedRowData().HasColumn("Extension"))
            Assert.Equal("4101", list.SelectedRowData().GetValue("Extension"))
        End Using
    End Sub

    <Fact>
    Public Sub UnknownText_GivesNoValue_UnlessEntriesMayBeAdded()
        Using form As New Form()
            Dim list As DropdownSearch = NewList(form)
            Dim index As Integer = -1

            Assert.Equal(DBNull.Value, DirectCast(list, IValueList).GetValue("Basement", index))

            list.AllowDynamicAdd = True
            Assert.Equal("Basement", DirectCast(list, IValueList).GetValue("Basement", index))
            ' With AllowDynamicAdd on, the typed text is added as a third row and returned as its
            ' own value.
            Assert.Equal(3, list.GetDataAsTable().Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ValueGivesItsText()
        Using form As New Form()
            Dim list As DropdownSearch = NewList(form)
            Dim index As Integer = -1

            Assert.Equal("Lobby", DirectCast(list, IValueList).GetText("a1", index))
            Assert.Equal(0, index)
            ' An unknown key gives an empty string rather than DBNull.
            Assert.Equal(String.Empty, DirectCast(list, IValueList).GetText("zz", index))
        End Using
    End Sub
End Class
