''' <summary>
''' Shows a bill's equipment and service charges in two grids, one for one-time charges and one for
''' recurring charges. LoadData calls InitGrid once for each grid with the same bill history GUID.
''' Each call runs a list action through a ModelState, binds the DataSet it returns to its grid and
''' then attaches the matching search control to that grid.
''' </summary>
Public Class FrmBillReportEquipAndService

    Implements IStandardReadOnlyDataForm

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Standard routine for loading data.
    ''' </summary>
    ''' <param name="billHistoryGuid"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    ''' -----------------------------------------------------------------------------
    Public Function LoadData(ByVal billHistoryGuid As System.Guid) As Boolean Implements IStandardReadOnlyDataForm.LoadData
        If Not InitGrid(billHistoryGuid, "BilledAssignmentItemOneTime.LIST.OneTimeBilledSummaryDetails", grdOneTime, srchOneTime, "One-time charges") Then Return False
        ' The recurring grid is filled only if the one-time grid succeeded; a failure in either
        ' one makes LoadData return False.
        If Not InitGrid(billHistoryGuid, "BilledAssignmentItemRecurring.LIST.RecurringBilledSummaryDetails", grdRecurring, srchRecurring, "Recurring charges") Then Return False
        Return True
    End Function

    Private Function InitGrid(ByVal billHistoryGuid As System.Guid, ByVal actionKey As String, ByVal grdControl As GridControl, ByVal searchControl As GridSearchControl, ByVal searchControlText As String) As Boolean
        'Fill the grid with dataset
        Dim model As New Utilities.ModelState(actionKey)

        ' The action gets the bill history key under "GUID", and its result is read back from the
        ' same hash table under "DataSet".
        model.HashTable("GUID") = billHistoryGuid
        If Not TransferControl(model, Me, True) Then
            Return False
        End If

        Dim oDataset As DataSet = CType(model.HashTable("DataSet"), DataSet)

        'Initialize the grid with our dataset
        grdControl.InitControl(oDataset, False, 0, True)

        'Initialize our search controls with the datasets
        searchControl.BannerImage = My.Resources.Images.E_S_Combined_24
        searchControl.BannerLabelText = searchControlText
        ' This runs after the grid has been filled, so the search control is attached to a grid
        ' that already holds its data.
        searchControl.InitControl(grdControl, "", True, False)

        Return True
    End Function
End Class
