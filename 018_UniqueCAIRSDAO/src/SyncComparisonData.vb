''' <summary>
''' Holds the inputs of one sync comparison: the report rows, the comparison table name, the dump
''' range, a log helper and the internal columns to compare, which start empty.
''' </summary>
Public Class SyncComparisonData

    Public Sub New(reportData As DataTable, comparisonTblName As String)
        Me.New(reportData, comparisonTblName, String.Empty, Nothing)
    End Sub

    Public Sub New(reportData As DataTable, comparisonTblName As String, dumpRange As String, processHelper As Common.Helpers.DAOCore.Log.ServiceLogHelper)
        Me.ReportData = reportData
        Me.ComparisonTblName = comparisonTblName
        Me.DumpRange = dumpRange
        Me.ProcessHelper = processHelper
        ' Empty or "X" in either case means a full sync, so "x" gives True and "10-20" gives
        ' False; Nothing also counts as empty in VB string comparison.
        Me.IsFullSync = (dumpRange = String.Empty) OrElse (UCase(dumpRange) = "X")
        Me.InternalColumnsToCompare = New System.Collections.Specialized.StringCollection
    End Sub

    Public IsFullSync As Boolean
    Public InternalColumnsToCompare As System.Collections.Specialized.StringCollection
    Public ReportData As DataTable ' The data being iterated over for either the data to be imported.
    Public ComparisonTblName As String
    Public DumpRange As String
    Public ProcessHelper As Common.Helpers.DAOCore.Log.ServiceLogHelper
End Class
