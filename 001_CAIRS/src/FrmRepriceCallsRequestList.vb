' A read-only list form for reprice call requests that adds two custom actions: delete a request
' and refresh the list. Settings configures the banner, caption and image list before the base
' form is constructed, and SetDefaultActions registers the two action names that DoAction
' dispatches on. Deleting requires exactly one selected data row. It asks the controller for the
' request status and sends a delete model only for queued requests, or for in-process ones after
' the user confirms. Each request to the controller is a ModelState passed through
' WinController.TransferControl, and the replies are read back from its hash table.
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.DTO.Table
Imports CAIRS.ControlUtilities.Generic

Public Class FrmRepriceCallsRequestList

    Private m_modState As Unique.Utilities.ModelState
    ''' <summary>
    ''' These index positions match the order in which Settings adds the delete and refresh images.
    ''' </summary>
    Private Const DELETE_REQUEST_IMAGE_INDEX As Integer = 0
    Private Const REFRESH_IMAGE_INDEX As Integer = 1

#Region "Contructor"
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)

        InitializeComponent()

        InitForm()

    End Sub
    Public Overrides Function NewRecordManager() As CAIRSMenuActionHelper

        Return New CAIRSMenuActionHelper

    End Function

    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper

        Dim langOptions As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.RepriceCallsRequest)

        langOptions.BannerImage = My.Resources.Images.Reprice_Calls_24
        langOptions.Caption = "Reprice Calls Requests"

        Dim ImageList As New ImageList
        ImageList.TransparentColor = System.Drawing.Color.Transparent
        ImageList.Images.Add("delete", My.Resources.Images.delete_16)
        ImageList.Images.Add("refresh", My.Resources.Images.Refresh_16)


        langOptions.ImageList = ImageList

        ' The image indexes follow the order of the Add calls above: delete is 0 and refresh is 1.
        langOptions.ActionItems.Delete.ImageIndex = 0
        langOptions.ActionItems.List.ImageIndex = 1

        Return langOptions


    End Function

    Public Overrides Sub SetDefaultActions()

        ' The action names must equal the CustomKeys strings, because DoAction matches on them.
        Me.SetAction("Delete Request", True, 0, Nothing)
        Me.SetAction("Refresh Status", True, 1, Nothing)

    End Sub

    Protected Overrides Sub TreeControllerAfterDataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)

        MyBase.TreeControllerAfterDataLoaded(sender, e)

        'Format the grid date column
        Dim schema As New UCE_RepriceCalls_Request
        With Me.m_UltraGrid.DisplayLayout.Bands(0).Columns
            ' The "g" format shows the request date as a short date plus short time.
            .Item(schema.Fn(schema.Fields.Date_Time)).Format = "g"
        End With

    End Sub
    Private Class CustomKeys

        Public Const RefreshStatus As String = "Refresh Status"
        Public Const DeleteRequest As String = "Delete Request"

    End Class

#End Region

#Region "Action"

    Public Overrides Sub DoAction(ByVal actionKey As String)

        ' Any key other than the two custom ones is ignored.
        Select Case actionKey
            Case CustomKeys.RefreshStatus
                LoadData()
            Case CustomKeys.DeleteRequest
                DeleteSelectedRecord()
        End Select

    End Sub

#End Region

#Region "Record Functions"

    Protected Overrides Sub EditSelectedRecord()

        'read only record
        DisplayMessage.ShowMessage("This record is read-only.", MsgBoxStyle.Information, Nothing)

    End Sub

    Protected Overrides Sub RowsSelectedEvent(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs)

        SetActionsAndViews(False, False)

    End Sub

#End Region

#Region "Security"
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.RepriceCallsRequest)

    End Function

#End Region

#Region "Delete Selected Record"

    Public Overrides Sub DeleteSelectedRecord()

        ' The first selected row must be a data row, and more than one selection is refused, so
        ' DeleteRequest always works on Selected.Rows(0).
        If (m_UltraGrid.Selected.Rows.Count > 0) AndAlso (m_UltraGrid.Selected.Rows(0).IsDataRow = True) Then
            If m_UltraGrid.Selected.Rows.Count > 1 Then
                DisplayMessage.Show("Please select one record at a time to delete.", "Delete Request", MessageBoxButtons.OK)
            Else
                DeleteRequest()
            End If
        Else
            DisplayMessage.ShowMessage("Please select a record to delete and then try again.", MsgBoxStyle.Information, "Delete Record")
        End If


    End Sub

    Private Sub DeleteRequest()

        Try

            ' The GUID cell value is converted implicitly to Guid; a value that cannot be
            ' converted throws and ends in the generic failure message.
            Dim requestGUID As Guid = m_UltraGrid.Selected.Rows.Item(0).Cells("GUID").Value
            Dim requestStatus As Unique.DTO.Table.SwitchRequest.ProcessStatus = GetRequestStatus(requestGUID)

            ' warn user trying to delete processed request
            Dim allowCancel As Boolean = False
            ' An in-process request needs user confirmation. Cancel leaves the Try block without
            ' deleting anything.
            If requestStatus = Unique.DTO.Table.SwitchRequest.ProcessStatus.InProcess Then
                Dim displayResult As MsgBoxResult = DisplayMessage.ShowMessage("Reprice request currently in progress. Deleting this request does not stop repricing if request is active." & vbCrLf & _
                                                                                "Select 'OK' to delete this request. Select 'Cancel' to exit.", MsgBoxStyle.OkCancel, Nothing)
                If displayResult = MsgBoxResult.Ok Then
                    allowCancel = True
                Else
                    Exit Try
                End If
            End If

            ' Queued requests are deleted without a prompt. Any status other than queued or a
            ' confirmed in-process one is reported as already processed.
            If requestStatus = Unique.DTO.Table.SwitchRequest.ProcessStatus.Queued OrElse allowCancel Then
                ' OK to cancel request
                Dim ChangeHours As New Unique.Utilities.ModelState("RepriceCallsRequest.DELETE")
                ChangeHours.HashTable.Add("GUID", requestGUID)
                WinController.TransferControl(ChangeHours)

                DisplayMessage.ShowMessage(Me, "Reprice request cancelled successfully", _
                    "Successful", ExceptionMessageBoxSymbol.Information, ExceptionMessageBoxButtons.OK)
                ' refresh grid
                LoadData()

            Else
                ' request has already run, cannot delete
                DisplayMessage.ShowMessage(Me, "Unable to cancel processed reprice requests", _
                    "Cancel Failed", ExceptionMessageBoxSymbol.Information, ExceptionMessageBoxButtons.OK)

            End If

        Catch ex As Exception
            ' Any exception, whether from the status lookup, the delete call or the grid reload,
            ' is shown with this one message.
            DisplayMessage.ShowMessage(Me, "Failed to cancel last submitted reprice request", _
                        "Error", ExceptionMessageBoxSymbol.Error, ExceptionMessageBoxButtons.OK)

        End Try

    End Sub

    ''' <summary>
    ''' Asks the controller for the status of one request. The reply is read from the same model's
    ''' StatusCode entry after TransferControl returns.
    ''' </summary>
    Private Function GetRequestStatus(ByVal requestGUID As Guid) As Unique.DTO.Table.SwitchRequest.ProcessStatus

        Dim ChangeHours As New Unique.Utilities.ModelState("RepriceCallsRequest.LIST.GetRequestStatus")
        ChangeHours.HashTable.Add("GUID", requestGUID)
        WinController.TransferControl(ChangeHours)

        Dim RequestStatus As Unique.DTO.Table.SwitchRequest.ProcessStatus

        ' A missing StatusCode is treated as Queued, so a request with no recorded status can be
        ' deleted without confirmation.
        If ChangeHours.HashTable.Item("StatusCode") Is Nothing Then
            RequestStatus = Unique.DTO.Table.SwitchRequest.ProcessStatus.Queued
        Else
            RequestStatus = ChangeHours.HashTable.Item("StatusCode")
        End If

        Return RequestStatus

    End Function

#End Region
End Class
