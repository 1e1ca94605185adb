''' <summary>
''' A fixed-width line is cut into one field per width of the template's width list.
''' </summary>
Public Class VendorMediaFixedWidthTests

    <Fact>
    Public Sub EachWidthGivesOneField()
        Dim fields As String() = New VendorMediaHelper().SplitForFixedWidth("AB  CD  EF  ", "4,4,4")

        Assert.Equal({"AB  ", "CD  ", "EF  "}, fields)
    End Sub

End Class
