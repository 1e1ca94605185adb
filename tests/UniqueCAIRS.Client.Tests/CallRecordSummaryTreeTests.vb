''' <summary>The call record summary tree's views (CallRecordSummaryTree).</summary>
Public Class CallRecordSummaryTreeTests

    <Fact>
    Public Sub TheGreatestDurationViewGroupsByTheCallDuration()
        ' The True argument makes GetType throw if the type is missing. Passing True to
        ' CreateInstance allows a non-public constructor.
        Dim treeType As Type = GetType(CAIRS.UGrid).Assembly.GetType("CAIRS.Helper.Accounting.SummaryTree.CallRecordSummaryTree", True)
        Dim tree As Object = Activator.CreateInstance(treeType, True)
        ' The "Greatest Duration" view must map to the name of the Call_Duration field.
        Assert.Equal(Unique.CAIRS.Common.Schema.View.CallRecordList.Fields.Call_Duration.ToString(),
                     CStr(treeType.GetMethod("ViewGroupRelatedColumn").Invoke(tree, {"Greatest Duration"})))
    End Sub

End Class
