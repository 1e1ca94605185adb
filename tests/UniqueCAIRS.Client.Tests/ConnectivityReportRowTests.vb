Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' A row of a Connectivity Report tab (a connection group's, a building's) opened as a double click does: a
''' circuit's row (no SetGUID) opens the circuit window on the row's CircuitGUID. That window's details host WPF
''' notes, which Mono can't load, so the open is seen reaching them.
''' </summary>
Public Class ConnectivityReportRowTests

    ''' <summary>A row of the report view as the tab's list holds it: every column of the view, a circuit's values.</summary>
    Private Shared Function CircuitRow() As UniqueRowManager
        Dim t As New DataTable(View.ConnectivityReportView.ViewNameShared)
        For Each field As Unique.Utilities.DBField In New View.ConnectivityReportView().ViewFields
            t.Columns.Add(field.NameInView, GetType(Object))
        Next
        Dim row As DataRow = t.NewRow()
        row(View.ConnectivityReportView.Fields.CircuitGUID.ToString()) = New Guid("5eed0000-0000-4000-8000-000000000011")
        t.Rows.Add(row)
        Return New UniqueRowManager(Nothing, Nothing) With {.RelatedDataRow = row}
    End Function

    Private Shared Sub AssertOpensTheCircuitWindow(ByVal tab As CAIRS.FrmGenericListDetails)
        Using tab
            Dim ex As Exception = Record.Exception(Sub() tab.EditRecord(CircuitRow()))

            Assert.IsType(Of TypeLoadException)(ex)
            Assert.Contains("FrmCircuitDetail", ex.StackTrace)
        End Using
    End Sub

    <Fact>
    Public Sub ACircuitsRowOfAConnectionGroupsReportOpensTheCircuitWindow()
        AssertOpensTheCircuitWindow(New CAIRS.FrmConnectionConnectivityReport())
    End Sub

    <Fact>
    Public Sub ACircuitsRowOfABuildingsReportOpensTheCircuitWindow()
        AssertOpensTheCircuitWindow(New CAIRS.FrmBuildingConnectivityReport())
    End Sub

End Class
