' Each test calls FrmCoreServiceMonitor.ShowProgress with a process name and a status DTO. It then
' reads the labels the call filled, finding them by name anywhere in the form's control tree.
Imports System.Windows.Forms
Imports Unique.DTO.Table

''' <summary>The window that follows a service process: the status and record lines it shows.</summary>
Public Class FrmCoreServiceMonitorTests

    Private Shared Function TextOf(frm As Form, name As String) As String
        ' Controls.Find with True searches nested containers too; indexing (0) throws if no
        ' control has the name.
        Return frm.Controls.Find(name, True)(0).Text
    End Function

    <Fact>
    Public Sub ARunningProcessShowsItsRecordOfTheTotal()
        Using frm As New CAIRS.FrmCoreServiceMonitor
            ' A Processing status with record 45 of 200 gives the record line "Processing record
            ' 45 of 200".
            Dim status As New ServiceManagerStatus.DTOBasic With {.LastReportedStatus = ServiceManagerLogging.StatusOption.Processing, .ProcessCurrentRecord = 45, .TotalRecordsToProcess = 200}
            frm.ShowProgress("Vendor media import", status)
            Assert.Equal("Vendor media import", TextOf(frm, "lblCurrentProcess"))
            Assert.Equal("Process Currently Executing", TextOf(frm, "lblProgressDetails"))
            Assert.Equal("Processing record 45 of 200", TextOf(frm, "lblRecord"))
        End Using
    End Sub

    <Fact>
    Public Sub AProcessNotRunningShowsItsStatusAndNoRecordLine()
        Using frm As New CAIRS.FrmCoreServiceMonitor
            ' The counts are the same as in the test above, but a Failed status shows its name and
            ' leaves the record line empty.
            Dim status As New ServiceManagerStatus.DTOBasic With {.LastReportedStatus = ServiceManagerLogging.StatusOption.Failed, .ProcessCurrentRecord = 45, .TotalRecordsToProcess = 200}
            frm.ShowProgress("Vendor media import", status)
            Assert.Equal("Failed", TextOf(frm, "lblProgressDetails"))
            Assert.Equal("", TextOf(frm, "lblRecord"))
        End Using
    End Sub

End Class
