' Shows the activity log entries for one record in the inherited list-details form, driven by the
' "UserRelatedRecordLogDetail.LIST" action. Once the base form raises TreeControllerCreated, the
' form keeps the controller and its grid, which hooks the grid's InitializeRow event to this class
' so the activity date column can be reformatted.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Schema.View

Public Class FrmActivityLogDetailsByRecord
	Inherits FrmGenericListDetails

	''' <summary>
	''' Set only by the TreeControllerCreated handler; it stays Nothing until the base form raises
	''' that event.
	''' </summary>
	Protected WithEvents m_treeController As UniqueGridTreeController
	Private WithEvents m_Grid As UltraGrid


	Public Sub New()
		MyBase.New(New UniqueActionSet("UserRelatedRecordLogDetail.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), True, True)
		' This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub

	''' <summary>
	''' Assigning m_Grid through its WithEvents field is what starts m_Grid_InitializeRow firing for
	''' this grid.
	''' </summary>
	Private Sub FrmActivityLogByRecord_TreeControllerCreated(treeController As UniqueGridTreeController) Handles Me.TreeControllerCreated
		m_treeController = treeController
		m_Grid = m_treeController.m_ultraGridControl
	End Sub

	''' <summary>
	''' Shared, so callers can register the "View History" action in a security group without
	''' creating the form.
	''' </summary>
	Public Shared Sub RelatedActionsAdd(actionGroup As Unique.CAIRS.Common.Actions.ActionSecurityGroup)
		Call actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.UserRelatedRecordLog(), "View History")
	End Sub

	Private Sub m_Grid_InitializeRow(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles m_Grid.InitializeRow

		'This code was done to change the datetime format to append seconds
		Dim activityLogSchema As New Unique.CAIRS.Common.Schema.View.UserActivityLogRecordDetailList()

		' Runs once for every row initialized and sets the same column format each time; "G" is
		' the general date pattern, a short date followed by a long time.
		m_Grid.DisplayLayout.Bands(0).Columns(activityLogSchema.Fn(UserActivityLogRecordDetailList.Fields.Activity_Date)).Format = "G"

	End Sub
End Class
