' Lists service manager logging detail records in a grid form: the base class gets the list action
' set, the tree-controller handler captures the grid, and the after-load hook formats the grid's
' date column for display.
Imports Unique.CAIRS
Imports CAIRS.ControlUtilities.Generic
Imports Infragistics.Win
Imports Unique.Base.UtilityBase
Imports Unique.CoreBase.Schema
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities.GridTreeController

Public Class FrmServiceManagerLogByRecord

    Protected WithEvents m_treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private WithEvents m_Grid As Infragistics.Win.UltraWinGrid.UltraGrid

    Public Sub New()
        MyBase.New(New UniqueActionSet("ServiceManagerLoggingDetail.LIST", , , , , "Service Manager Logs"), True, True)
        InitializeComponent()

    End Sub


    Protected Overrides Function LoadList_AfterDataLoaded() As Boolean
        ' Relies on m_Grid having been set by the TreeControllerCreated handler; the 12-hour
        ' pattern shows a 14:05 entry as 02:05 PM.
        Me.m_Grid.DisplayLayout.Bands(0).Columns(Common.Schema.ServiceManagerLoggingDetail.Fields.Date_Time.ToString).Format = "MM/dd/yyyy hh:mm tt"

        Return MyBase.LoadList_AfterDataLoaded()
    End Function

    Private Sub FrmActivityLogByRecord_TreeControllerCreated(ByVal treeController As UniqueGridTreeController) Handles Me.TreeControllerCreated
        Me.m_treeController = treeController
        ' Kept so LoadList_AfterDataLoaded can reach the band's columns directly.
        Me.m_Grid = Me.m_treeController.m_ultraGridControl
    End Sub

    Public Shared Sub RelatedActionsAdd(ByVal actionGroup As Actions.ActionSecurityGroup)
        actionGroup.AddActionClass(New Common.Actions.ServiceManagerLoggingDetail, "View Service Manager Logging")
    End Sub
End Class
