''' <summary>
''' A field association's expression as a switch sync reads it against a report row
''' (SwitchSync.ComparisonBase.GetValueFromExpression): clauses "condition|result" separated by
''' semicolons, the first that yields a value wins. LIKE is found in any case, and a name that is not
''' a report column is compared as literal text.
''' </summary>
Public Class SwitchSyncExpressionTests

    ''' <summary>A comparison with nothing to compare, to reach the expression reader.</summary>
    Private NotInheritable Class Expressions
        Inherits Unique.CAIRS.DAO.SwitchSync.ComparisonBase

        Public Sub New()
            MyBase.New(New Unique.CAIRS.Common.Schema.PortDetailDataSync, New Unique.CAIRS.DAO.SwitchSyncArgs, "PortDetail.UPDATE.PerformSync")
        End Sub

        Public Function Evaluate(row As DataRow, expression As String) As String
            Return GetValueFromExpression(row, expression)
        End Function

        Protected Overrides Function GetCurrentResults(switchGuid As Guid) As DataTable
            Return Nothing
        End Function

        Protected Overrides Function GetColumnsToIgnore() As System.Collections.Specialized.StringCollection
            Return Nothing
        End Function

        Protected Overrides Function GetFilterFields() As Unique.CAIRS.DAO.FilterFields
            Return Nothing
        End Function

        Protected Overrides Sub DoDispose()
        End Sub
    End Class

    Private Shared Function ReportRow(tn As String, type As String) As DataRow
        Dim data As New DataTable("Report")
        data.Columns.Add("TN")
        data.Columns.Add("TYPE")
        Return data.Rows.Add(tn, type)
    End Function

    <Fact>
    Public Sub ALowerCaseLikeIsACondition()
        Using reader As New Expressions
            Assert.Equal("004 0 00 07", reader.Evaluate(ReportRow("004 0 00 07", "3904"), "TYPE like 39|TN"))
            Assert.Equal("", reader.Evaluate(ReportRow("004 0 00 07", "3904"), "TYPE not like 39|TN"))
        End Using
    End Sub

    <Fact>
    Public Sub ANameThatIsNoReportColumnIsComparedAsText()
        Using reader As New Expressions
            Assert.Equal("3904", reader.Evaluate(ReportRow("004 0 00 07", "3904"), "KEY=MAIN|TN;TYPE"))
        End Using
    End Sub
End Class
