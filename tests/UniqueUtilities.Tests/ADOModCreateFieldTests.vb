''' <summary>
''' Checks that a DBField created as case sensitive, when added to a DataTable through
''' ADOMod.CreateDBAddField, marks its column with a CaseSensitive extended property of True.
''' </summary>
Public Class ADOModCreateFieldTests

    <Fact>
    Public Sub CaseSensitiveFieldMarksItsColumnCaseSensitive()
        Dim field As New DBField("SwitchFeatureCodeCustomFieldList", "Value", True, GetType(String), 30, DbFieldDefault.None, p_caseSensitive:=True)
        Dim tbl As New DataTable("SwitchFeatureCodeCustomFieldList")

        ADOMod.CreateDBAddField(tbl, CType(field, IDbField))

        Assert.Equal(True, tbl.Columns("Value").ExtendedProperties("CaseSensitive"))
    End Sub

End Class
