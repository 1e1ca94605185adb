''' <summary>
''' Lists the connections of one switch, setting up the shared list form with a banner, a caption
''' and the SwitchConnection action keys for each operation. Editing opens a separate
''' Frm_SwitchConnectionDetails for each selected data row. Each one gets the list's table and a
''' callback that reloads this list after a successful save.
''' </summary>
Public Class Frm_SwitchConnectionList
    Inherits CAIRSDetailsListForm

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Public Shared Function Settings() As TabListHelper
        Dim retList As New TabListHelper

        With retList
            .BannerImage = My.Resources.Images.Switches_16
            .Caption = "Connections"

            .ActionItems.Delete = New TabListHelper.TabActions.ActionItem("SwitchConnection.DELETE")
            .ActionItems.Insert = New TabListHelper.TabActions.ActionItem("SwitchConnection.INSERT")
            .ActionItems.InsertBegin = New TabListHelper.TabActions.ActionItem("SwitchConnection.INSERT.BEGIN")
            .ActionItems.List = New TabListHelper.TabActions.ActionItem("SwitchConnection.LIST")
            .ActionItems.SelectRecord = New TabListHelper.TabActions.ActionItem("SwitchConnection.SELECT")
            .ActionItems.Update = New TabListHelper.TabActions.ActionItem("SwitchConnection.UPDATE")

        End With
        Return retList
    End Function

#Region " Handlers "
    Public Overrides Sub EditSelectedRecord()

        ' The message is informational only; the loop below still runs over whatever rows are
        ' selected.
        If Me.SelectedRowNumberInGrid < 1 Then
            DisplayMessage.Show("Please select a record to edit.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.SelectedRowsInGrid
            ' Non-data rows, such as group-by rows, are skipped. Each selected data row opens its
            ' own details form.
            If row.IsDataRow Then
                Dim frm As New Frm_SwitchConnectionDetails(SearchGuid, DataSetForList.Tables(0), SelectedGuidInRow(row), AddressOf ReloadConnctionList)
                frm.Show()
                Application.DoEvents()
            End If
        Next
    End Sub

    Public Sub ReloadConnctionList()
        ' Reloads the list for the same SearchGuid, so it shows the connections of the switch that
        ' is currently open.
        LoadList(SearchGuid, False, False, False)
    End Sub
#End Region
End Class
