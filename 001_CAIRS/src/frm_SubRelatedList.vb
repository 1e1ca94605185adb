' Provides a selection dialog, opened from a FrmSubscriberMain, that lists billing accounts or set
' devices the user can pick for the subscriber. The constructor maps the caller's component key to
' a component name, and SetupForm then picks the list action set from that name. SetupListTree
' builds a grid tree controller, loads it with the parent's work order GUID and binds the search
' panel to it. Double-clicking a row passes its GUID back to the parent and closes the dialog.
' ExecuteDeleteRecord runs the matching DELETE model state through WinController.
Imports Unique.CAIRS
Imports Unique.CAIRS.Common

Public Class frm_SubRelatedList
#Region "Object and variable Declaration"
    Private frmParent As FrmSubscriberMain
    ''' <summary>
    ''' The field is declared WithEvents so that SelectRow handles its DoubleClickRow event.
    ''' </summary>
    Private WithEvents SelectTreeController As ControlUtilities.GridTreeController.UniqueGridTreeController
    ''' <summary>
    ''' SelectedComponent is "Account" or "SetDevice" and selects the branch in SetupForm, SelectRow
    ''' and ExecuteDeleteRecord; it stays empty if the constructor rejects the key.
    ''' </summary>
    Private SelectedComponent As String
    Private actionSet As ControlUtilities.Generic.UniqueActionSet
#End Region

#Region "Initialization"
    ''' <summary>
    ''' callingForm must really be a FrmSubscriberMain, because it is converted to that type when it
    ''' is stored.
    ''' </summary>
    Public Sub New(ByVal callingForm As System.Windows.Forms.Form, Optional ComponentKey As String = "")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        Me.frmParent = callingForm

        ' "AcctList" maps to Account, and both "DeviceList" and "DeviceBtn" map to SetDevice; any
        ' other key shows a message and returns before SetupForm, so no list is built.
        Select Case ComponentKey
            Case "AcctList"
                SelectedComponent = "Account"
                Me.Text = "Search Accounts"
                searchDetails.BannerImage = My.Resources.Images.Accounts_24
            Case "DeviceList", "DeviceBtn"
                SelectedComponent = "SetDevice"
                Me.Text = "Search Set Devices"
                searchDetails.BannerImage = My.Resources.Images.Set_Device_24
            Case Else
                DisplayMessage.ShowMessage("Unknown Component: " & ComponentKey, MsgBoxStyle.OkOnly, Nothing)
                Return
        End Select
        ' The banner label repeats the window title set in the branch above, for example "Search
        ' Accounts".
        searchDetails.BannerLabelText = Me.Text

        Call SetupForm()
    End Sub


    Public Sub SetupForm()
        Select Case Me.SelectedComponent

            Case "Account"

                Me.actionSet = New ControlUtilities.Generic.UniqueActionSet("BillingAccount.LIST.GetAvailableAcctsForSubs", Nothing, Nothing, Nothing, Nothing, Nothing)

                Me.SetupListTree(actionSet)
            Case "SetDevice"
                '' NOTE: This call builds the grid for the possible devices to choose with NO REGARD
                ''        for the Active/Inactive state of the device OR it's set which could make it
                ''        an assigned device even though it appears on the list. Certain assignment
                ''        rules and validations will only be checked when the allocate command is sent
                ''        to the other devices on this site.
                Me.actionSet = New ControlUtilities.Generic.UniqueActionSet("SetManagement.LIST.GetUnassignedSets", Nothing, Nothing, Nothing, Nothing, Nothing)

                Me.SetupListTree(actionSet)
        End Select

    End Sub
#End Region


    ''' <summary>
    ''' The search is narrowed to the parent's current work order, passed as a string key.
    ''' </summary>
    Private Sub SetupListTree(ByVal actionSet As ControlUtilities.Generic.UniqueActionSet)
        Dim keys As New List(Of Unique.Utilities.UniqueModelStateItem)

        ''If the user was viewing a specific work order we want to incorporate it into our search
        keys.Add(New Unique.Utilities.UniqueModelStateItem("WorkOrderGUID", frmParent.WorkOrderGUID.ToString))

        Me.SelectTreeController = Me.CreateTreeController(Me.grdDetails.uGrid, actionSet)

        ' The controller is loaded before the search panel is bound to it.
        Me.SelectTreeController.LoadData(keys)

        Me.searchDetails.InitControl(Me.SelectTreeController, False)
    End Sub

    Public Function CreateTreeController(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
                                           ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet) As ControlUtilities.GridTreeController.UniqueGridTreeController
        Dim tree As New ControlUtilities.GridTreeController.UniqueGridTreeController(grid, p_actionSet)

        ' Search runs on demand, and the band caption is taken from the action set but hidden;
        ' both action sets built here pass no caption.
        tree.UseSearchOnDemand = True
        tree.PrimaryBand.BandCaption = p_actionSet.CustomCaption
        tree.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.False
        Return tree
    End Function

    Public Sub SelectRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles SelectTreeController.DoubleClickRow

        Select Case Me.SelectedComponent

            Case "Account"
                ' The GUID cell value is converted to a Guid and passed to the parent's account
                ' setter before the dialog closes.
                Dim var As Object = e.UltraGridArgs.Row.Cells("GUID").Value
                Dim selectedAccountGUID As Guid = var
                Me.frmParent.setAccountGUID(selectedAccountGUID)
                Me.Close()

            Case "SetDevice"
                If e.UltraGridArgs.Row.Cells(CInt(Common.Schema.View.SetManagementList.Fields.DeviceType)).Value IsNot DBNull.Value Then
                    Dim DevType As Unique.DTO.Table.Switch.SwitchType = CType(e.UltraGridArgs.Row.Cells(CInt(Common.Schema.View.SetManagementList.Fields.DeviceType)).Value, Byte)
                End If
                ' Only the row's GUID is used to pick the device; the parent receives it through
                ' SetDevice.
                Dim gSetDevice As Guid = e.UltraGridArgs.Row.Cells("GUID").Value
                Dim m_frmState As New Unique.Utilities.ModelState("SetMain.UPDATE")
                Me.frmParent.SetDevice(gSetDevice)
                Me.Close()

        End Select

    End Sub
#Region "Action set wrappers to Win Controller"


    ''' <summary>
    ''' This will delete the row command from the grid
    ''' </summary>
    ''' <param name="recordGuid"></param>
    ''' <param name="ownerForm"></param>
    ''' <param name="showWarning"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ExecuteDeleteRecord(ByVal recordGuid As Guid, _
                                        ByVal ownerForm As System.Windows.Forms.Form, _
                                        Optional ByVal showWarning As Boolean = True) As Boolean
        Dim selectedState As Unique.Utilities.ModelState

        ' With showWarning True, the prompt names the component, for example "Are you sure you
        ' want to delete the selected Account?", and answering No returns False without deleting
        ' anything.
        If showWarning Then
            If DisplayMessage.Show("Are you sure you want to delete the selected " & SelectedComponent & "?", _
                                   "Delete " & SelectedComponent, _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If

        ' The DELETE model state is chosen by component: BillingAccount for accounts and
        ' SetManagement for set devices.
        Select Case SelectedComponent
            Case "Account"
                selectedState = New Unique.Utilities.ModelState("BillingAccount.DELETE")

            Case "SetDevice"
                selectedState = New Unique.Utilities.ModelState("SetManagement.DELETE")

        End Select

        selectedState.HashTable.Add("GUID", recordGuid)
        ' The record GUID goes into the model state under "GUID", and the result of
        ' TransferControl, run with this form, is returned as the delete result.
        Return WinController.TransferControl(selectedState, Me, True)
    End Function

#End Region
End Class
