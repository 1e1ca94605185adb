' Runs TabExportFromReader over a reader on a two-row DataTable and checks the tab-separated text
' it writes: a header of field names, one line per row, then a totals line. The second test uses a
' subclass that overrides three hooks. AfterFieldAdded inserts a computed column,
' GetVirtualFieldValue fills it from the current row, and IncrementTotalIfNeeded keeps chosen rows
' out of the sums.
Imports System.IO
Imports Unique.CAIRS.UI.Root.Export.TabText

Public Class TabExportFromReaderTests

    Private Shared Function Calls() As DataTable
        Dim table As New DataTable("Calls")
        table.Columns.Add("CallType", GetType(String))
        table.Columns.Add("Cost", GetType(Decimal))
        table.Rows.Add("Local", 1.5D)
        ' The tab inside this value must come out as a space in the export, so a value cannot
        ' shift the columns of its line.
        table.Rows.Add("Long" & vbTab & "Distance", 2.25D)
        Return table
    End Function

    <Fact>
    Public Sub Export_WritesHeaderRowsAndTotals()
        Dim writer As New StringWriter()

        Call New TabExportFromReader(Calls().CreateDataReader()).ExportToTabText(writer)

        Dim lines = writer.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        ' The totals line is an empty cell for the text column, a tab, then 3.75 for the Decimal
        ' column (1.5 + 2.25).
        Assert.Equal({"CallType" & vbTab & "Cost", "Local" & vbTab & "1.5", "Long Distance" & vbTab & "2.25", vbTab & "3.75"}, lines)
    End Sub

    ''' <summary>
    ''' A subclass adds a virtual field after CallType and keeps local calls out of the totals.
    ''' </summary>
    Private Class ExportWithService
        Inherits TabExportFromReader

        Public Sub New(reader As Common.DbDataReader)
            MyBase.New(reader)
        End Sub

        Protected Overrides Sub AfterFieldAdded(fieldInfo As FieldReaderInfo)
            MyBase.AfterFieldAdded(fieldInfo)
            ' Adding the virtual field at the moment CallType is added puts Service second,
            ' between CallType and Cost, in both the header and each row.
            If fieldInfo.FieldName = "CallType" Then Me.LstFields.Add(FieldReaderInfo.NewVirtualField("Service"))
        End Sub

        Protected Overrides Function GetVirtualFieldValue(fieldInfo As FieldReaderInfo) As Object
            ' LstFields(0) is CallType because it is added before Service, so each row's virtual
            ' value is built from that row's call type.
            Return "Svc-" & Me.GetCurrentFieldValue(Me.LstFields(0)).ToString()
        End Function

        Protected Overrides Sub IncrementTotalIfNeeded(exportData As Object, fieldInfo As FieldReaderInfo)
            If Me.GetCurrentFieldValue(Me.LstFields(0)).ToString() = "Local" Then Return
            MyBase.IncrementTotalIfNeeded(exportData, fieldInfo)
        End Sub
    End Class

    <Fact>
    Public Sub Subclass_AddsVirtualFieldsAndFiltersTotals()
        Dim writer As New StringWriter()

        Call New ExportWithService(Calls().CreateDataReader()).ExportToTabText(writer)

        Dim lines = writer.ToString().Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal("CallType" & vbTab & "Service" & vbTab & "Cost", lines(0))
        Assert.Equal("Local" & vbTab & "Svc-Local" & vbTab & "1.5", lines(1))
        ' The Local row is skipped by IncrementTotalIfNeeded, so the Cost total is 2.25 alone, and
        ' both text columns leave empty cells.
        Assert.Equal(vbTab & vbTab & "2.25", lines(3))
    End Sub
End Class
