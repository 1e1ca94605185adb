' A list form for the "UserRelatedRecordLog.LIST" action, loaded through the base list-details
' form. Once the base raises TreeControllerCreated, the form keeps the tree controller and its
' grid. Double-clicking a row opens a history detail form for that row's GUID. Each initialized
' row sets the activity date column to a full date-and-time format.
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.DAO
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema.View.UserActivityLogList
Imports Infragistics.Win.UltraWinGrid

Public Class FrmActivityLogByRecord
    Inherits FrmGenericListDetails


    Protected WithEvents m_treeController As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private WithEvents m_Grid As UltraGrid

    Public Sub New()

        MyBase.New(New UniqueActionSet("UserRelatedRecordLog.LIST", Nothing, Nothing, Nothing, Nothing, Nothing), True, True)

        ' This call is required by the designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Assigning the WithEvents fields here is what attaches the DoubleClickRow and InitializeRow
    ''' handlers, so neither handler runs before the base raises this event.
    ''' </summary>
    Private Sub FrmActivityLogByRecord_TreeControllerCreated(treeController As UniqueGridTreeController) Handles Me.TreeControllerCreated
        m_treeController = treeController
        Me.m_Grid = m_treeController.m_ultraGridControl
    End Sub
    Private Sub m_treeController_DoubleClickRow(sender As Object, e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeController.DoubleClickRow
        Dim recordId As Guid
        Dim frm As CAIRS.FrmHistoryDetailMain

        ' The grid must carry a "GUID" column, and its Object value is converted to Guid by Visual
        ' Basic's implicit conversion.
        recordId = e.UltraGridArgs.Row.Cells("GUID").Value

        frm = New FrmHistoryDetailMain(Nothing)

        frm.ShowForm(recordId)


    End Sub
    ''' <summary>
    ''' Registers UserRelatedRecordLog in the given security group under the label "View Old
    ''' History".
    ''' </summary>
    Public Shared Sub RelatedActionsAdd(ByVal actionGroup As ActionSecurityGroup)
        actionGroup.AddActionClass(New UserRelatedRecordLog, "View Old History")
    End Sub

    Private Sub m_Grid_InitializeRow(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles m_Grid.InitializeRow
        Dim actLogList As New Unique.CAIRS.Common.Schema.View.UserActivityLogList
        Dim band As Infragistics.Win.UltraWinGrid.UltraGridBand
        band = m_Grid.DisplayLayout.Bands(0)
        ' "G" is the general date/time pattern, short date plus long time, so activity times show
        ' instead of the date alone.
        band.Columns(actLogList.Fn(Fields.Activity_Date)).Format = "G"
    End Sub
End Class
