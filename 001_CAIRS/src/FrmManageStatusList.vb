' Lists account status management records in a grid and opens a record for editing on
' double-click. When the base form raises TreeControllerCreated, the tree controller and its grid
' are kept so their events can be handled. The edit form gets CloseCallBack, which runs the base
' callback and then reapplies the date formats.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities.Menu
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.Base
Imports Unique.CoreBase.Display
Imports Unique.CoreBase.Schema
Imports Unique.CAIRS

Public Class FrmManageStatusList
    Inherits FrmGenericListDetails
    Protected WithEvents m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController
    Private WithEvents m_Grid As Infragistics.Win.UltraWinGrid.UltraGrid


    ''' <summary>
    ''' The two date column names are worked out once from this schema instance when the form is
    ''' created, before the constructor body runs.
    ''' </summary>
    Dim schStatus As New Common.Schema.AccountStatusManagement
    Dim fldDateApplied As String = schStatus.Fn(Common.Schema.AccountStatusManagement.Fields.Date_Applied, False)
    Dim fldDateRequested As String = schStatus.Fn(Common.Schema.AccountStatusManagement.Fields.Date_Requested, False)
    Public Sub New()
        MyBase.New(New ControlUtilities.Generic.UniqueActionSet("AccountStatusManagement.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), True, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Only after this handler runs does m_treeController's DoubleClickRow reach this form.
    ''' </summary>
    Private Sub FrmActivityLogByRecord_TreeControllerCreated(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController) Handles Me.TreeControllerCreated
        m_treeController = treeController
        m_Grid = m_treeController.m_ultraGridControl
    End Sub

    ''' <summary>
    ''' Both columns must exist in band 0 of GridControl1; both are shown as month/day/four-digit
    ''' year, such as 03/05/2024.
    ''' </summary>
    Friend Sub callDateColumnFormat()
        GridControl1.UltraGrid.DisplayLayout.Bands(0).Columns(fldDateApplied).Format = "MM/dd/yyyy"
        GridControl1.UltraGrid.DisplayLayout.Bands(0).Columns(fldDateRequested).Format = "MM/dd/yyyy"
    End Sub

    Private Sub m_treeController_DoubleClickRow(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeController.DoubleClickRow
        ' The row's GUID cell value is assigned straight to a Guid, so the cell must hold a Guid
        ' value.
        Dim rowGuid As Guid = e.UltraGridArgs.Row.Cells("GUID").Value

        Dim vsMAin As New FrmManageStatusMain(AddressOf CloseCallBack)
        vsMAin.ShowForm(rowGuid)
    End Sub

    ''' <summary>
    ''' Calls the base first and then reapplies the date formats, so the formats apply to the grid
    ''' as the base leaves it.
    ''' </summary>
    Public Overrides Sub CloseCallBack()
        MyBase.CloseCallBack()
        Me.callDateColumnFormat()
    End Sub

End Class
