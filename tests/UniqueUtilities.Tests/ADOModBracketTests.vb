''' <summary>
''' Checks that ADOMod brackets the table and column names separately in a field comparison, and
''' places a given alias before the bracketed column.
''' </summary>
Public Class ADOModBracketTests

    <Fact>
    Public Sub TableAndColumnAreBracketedApart()
        Assert.Equal("[SubscriberMain].[GUID]=[BillingAccountSubscriberAssoc].[SubscriberGUID]",
                     ADOMod.SQLCompareFieldExpr("SubscriberMain.GUID", "BillingAccountSubscriberAssoc.SubscriberGUID"))
        Assert.Equal("s.[GUID]", ADOMod.SQLFn("GUID", "s"))
    End Sub

End Class
