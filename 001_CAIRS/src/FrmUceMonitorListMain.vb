Imports CAIRS.UI.Shared
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Infragistics.Win.UltraWinToolbars
Imports CAIRS.ControlUtilities.UltraToolbar
Imports CAIRS.ControlUtilities.Generic
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Main list form for viewing UCE status
''' </summary>
''' <remarks></remarks>
Public Class FrmUceMonitorListMain
    Inherits FrmGenericListMain

    ''' <summary>
    ''' This one key ties the toolbar button added in Settings to the Select Case in
    ''' ManageCustomActions, so it must stay the same in both places.
    ''' </summary>
    Public Const AcknowledgeAll As String = "AcknowledgeAll"

    ''' <summary>
    ''' Creates a new instance
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Settings and ActionSet are Shared because they must run before the base constructor,
        ' while no instance exists yet.
        MyBase.New(Settings(), ActionSet())
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Function that needs to be overridden, which returns a UniqueActionSet
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function ActionSet() As UniqueActionSet
        ActionSet = New UniqueActionSet("UCEState.LIST", Nothing, Nothing, "UCEState.UPDATE", Nothing, "UCE Monitor")
        With ActionSet
            .ImageForBanner = My.Resources.Images.Switches_24
        End With
    End Function

    ''' <summary>
    ''' Sets up the UCEMonitor ribbon and toolbar
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function Settings() As ToolHelper
        Dim th As ToolHelper

        th = New ToolHelper("UCE Monitor", 0L)

        ' Delete, Save and New, and Refresh are not offered on this screen.
        th.HideDefaultDeleteAction = True
        th.HideDefaultSaveAndNewAction = True

        th.HideRefreshAction = True

        th.BeginNewGroup()
        th.AddButtonTool(AcknowledgeAll, "Acknowledge All", Nothing, RibbonToolSize.Default, False, Nothing, False, True, -1)

        th.FinishNewGroup("Errors", "Error", False)

        Return th
    End Function

    ''' <summary>
    ''' Creates the list detail form to be used for this list detail form
    ''' </summary>
    ''' <param name="p_actionSet"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function CreateListForm(p_actionSet As ControlUtilities.Generic.UniqueActionSet) As FrmGenericListDetails
        CreateListForm = New FrmUceMonitorListDetail
    End Function

    ''' <summary>
    ''' Do nothing - do not dirty the view and show "Failed To Reload" grids, which are not applicable to this form.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub RefreshForm_ShowReloadFailError()
    End Sub

    ''' <summary>
    ''' Acknowledges the selected errors
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AcknowledgeErrors(row As UltraGridRow)
    End Sub

    ''' <summary>
    ''' Manage the custom actions for this form.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ManageCustomActions(sender As Object, e As ToolClickEventArgs)
        Select Case [e].Tool.Key
            Case AcknowledgeAll
                ManageCustomActions_AcknowledgeAll(sender, e)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub ManageCustomActions_AcknowledgeAll(sender As Object, e As ToolClickEventArgs)
        ' The cast only holds because CreateListForm always builds a FrmUceMonitorListDetail.
        Dim frmDetails As FrmUceMonitorListDetail = DirectCast(m_frmList, FrmUceMonitorListDetail)

        ' First check if any records exist in the primary band:
        Dim ultraGrid As UltraGrid = frmDetails.m_treeRef.UltraGridRef

        ' An empty grid stops here with a message and changes nothing.
        If ultraGrid.Rows.Any = False Then
            DisplayMessage.Show("There are no records in the log to acknowledge.", "Nothing to do", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Does the user have a record selected i.e. which corresponds to something for the scan
        'to acknowledge all the errors for?
        Dim pr As UltraGridRow = m_frmList.TreeController.ActiveRow
        If pr Is Nothing Then
            DisplayMessage.Show("Please select a record to acknowledge in the grid.")
            Return
        End If

        ' The rows (i.e. we can only acknolwedge all errors for one particular row):
        Dim parentBand As UltraGridChildBand
        Dim parentRow As UltraGridRow

        ' A selected child row is redirected to its parent, so all of that parent's errors are
        ' acknowledged together.
        If pr.HasParent Then
            parentRow = pr.ParentRow
        Else
            parentRow = pr

            ' Make sure all the children of any parent rows are loaded, otherwise the child bands will not be
            ' populated, even if there are errors for a parent:
            With m_frmList.TreeController
                Dim urm As ControlUtilities.GridTreeController.UniqueRowManager = .RowManagerForGridRow(parentRow)
                ' This loads child band index 1, the same index read from the parent row below.
                Dim parentColl As Infragistics.Win.UltraWinDataSource.UltraDataRowsCollection = urm.GetChildRowCollection(.PrimaryBand.ChildBandList(1))

                ' On a failed fetch we return before any cell is changed, so nothing is half
                ' acknowledged.
                If .FetchAllDataFromServer(parentColl, False, Nothing) = False Then
                    DisplayMessage.ShowMessage("Could not load data from server.  Requested operation has failed.", MsgBoxStyle.Critical, Nothing)
                    Return
                End If
            End With
        End If

        parentBand = parentRow.ChildBands(1)

        ' With no child band or no child rows, the error loop is skipped, but the state below is
        ' still cleared.
        If parentBand IsNot Nothing AndAlso parentBand.Rows.Any Then
            ' Acknowledge any errors first:
            Dim e_ As New Common.Schema.UCEEvent
            Dim rows As RowEnumerator = parentBand.Rows.GetEnumerator

            While rows.MoveNext
                Dim er As UltraGridRow = rows.Current

                Dim cHandled As UltraGridCell = er.Cells(e_.Fn(Common.Schema.UCEEvent.Fields.Acknowledged, False))

                ' Rows already handled are skipped, so their existing UserId is kept.
                If ConvHelper.TryBoolean(cHandled.Value, False) = True Then Continue While

                Dim cUserId As UltraGridCell = er.Cells(e_.Fn(Common.Schema.UCEEvent.Fields.Acknowledged_By, False))

                ' Marks the error as handled and records the current user against it.
                cHandled.Value = True
                cUserId.Value = frmDetails.UserName
            End While
        End If

        ' Finally, clear the UCE state:
        Dim us As New Common.Schema.UCEState
        ' State is reset to 0 whether or not any error rows were found.
        parentRow.Cells(us.Fn(Common.Schema.UCEState.Fields.Current_Status, False)).Value = CByte(0)

        ' Update the display, so that the red error icon goes away for the parent row:
        ultraGrid.UpdateData()
    End Sub
End Class
