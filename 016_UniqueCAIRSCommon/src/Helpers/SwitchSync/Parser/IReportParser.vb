' Parser contract for switch reports: Parse turns SwitchReportData into a DataTable. Its events
' let the caller log sync messages, record errors, track progress and answer cancel checks.
Imports System.Data
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.SwitchSync.Parser
Public Interface IReportParser

    Event UpdateSyncLogRequested(ByVal sender As Object, ByVal e As ParserUpdateSyncLogRequestedEventArgs)
    Event SyncLogError(ByVal sender As Object, ByVal e As ParserErrorEventArgs)
    Event SyncProgressUpdate(ByVal sender As Object, ByVal e As ParserProgressEventArgs)
    Event CancelCheck(ByVal sender As Object, ByVal e As SyncCancelCheckEventArgs)

    Function Parse(ByVal args As SwitchReportData) As DataTable
End Interface
End Namespace
