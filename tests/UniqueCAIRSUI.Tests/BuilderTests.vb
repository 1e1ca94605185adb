' Checks the grid column managers. The heading caption follows the field name, with underscores
' turned into spaces, until a caption is set by hand; after that, renaming the field keeps it. A
' date column throws InvalidCastException when given DBNull.
Imports Unique.CAIRS.UI.Root.Export

Public Class BuilderTests

    <Fact>
    Public Sub HeadingCaption_FollowsARenamedField_ButKeepsACaptionSetByHand()
        Dim derived As New Builder.GridColumnManager("Account_Number")
        Assert.Equal("Account Number", derived.HeadingCaption)
        derived.FieldName = "Set_Number"
        Assert.Equal("Set Number", derived.HeadingCaption)

        Dim explicitCaption As New Builder.GridColumnManager("Account_Number")
        explicitCaption.HeadingCaption = "Acct"
        explicitCaption.FieldName = "Set_Number"
        Assert.Equal("Acct", explicitCaption.HeadingCaption)
    End Sub

    <Fact>
    Public Sub DateColumn_RejectsAValueThatIsNotADate()
        Dim column As New Builder.DateGridColumnManager("Due_Date")
        Assert.Throws(Of InvalidCastException)(Function() column.FormatValue(DBNull.Value))
    End Sub
End Class
