Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Framework
Imports Unique.CAIRS
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Infragistics.Win.UltraWinEditors
Imports Unique.CAIRS.Common.Helpers.Table
Imports Unique.CAIRS.Common.Helpers.Table.TollTicket
Imports Unique.CAIRS.Common.Schema

Public Class FrmTollTicketDockedDetail
    Inherits FrmGenericEditDetails
#Region " Constructor "
    'Empty Constructor for Windows Form Designer support 
    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.TollTicketMain(), Nothing, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        amcDetails = amcTollTicketHeader

        'Initialize these GridText controls.
        m_uGridAssignedParticipant = grdAssignedParticipants.UltraGrid
        m_uGridAvailableParticipant = grdAvailableParticipants.UltraGrid

    End Sub
#End Region
#Region " Localized treeController properties "
    Private WithEvents m_treeConferenceAvailable As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private WithEvents m_treeConferenceAssigned As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
#End Region
#Region " Conference Participant Assignment and Maintenance "
    'To validate phone numbers, track all the assigned phone numbers as they are added or deleted.
    Private m_hsAssignedPhoneNumbers As HashSet(Of String)

    ''' <summary>
    ''' Runs before an edit to the available-participants grid is committed. It rebuilds the row's
    ''' values with the pending edit applied, then looks for an existing master participant with the
    ''' same name and phone number. When one is found, the edit is rejected by restoring the
    ''' column's previous value.
    ''' </summary>
    Private Sub m_treeConferenceAvailable_BeforeCellDataUpdated(sender As Object, e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeConferenceAvailable.BeforeCellDataUpdated
        Try
            Dim muRowMgr As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager
            Dim helpMaster As ConferenceCallParticipantMaster
            Dim varOldPhoneNumber As Object
            Dim valuesMaster As ConferenceCallParticipantMaster.FieldValueClass

            ' The field values come from the underlying data row, which does not yet hold the new
            ' value. The edited field is overwritten below so the duplicate check sees the
            ' post-edit pair.
            muRowMgr = m_treeConferenceAvailable.GetRowManager(e.Row)
            helpMaster = New ConferenceCallParticipantMaster(muRowMgr.RelatedDataRow)
            valuesMaster = helpMaster.Values
            ' This holds the prior value of whichever column is being edited, not only the phone
            ' number column. Assigning it back to e.NewValue undoes the edit on any column.
            varOldPhoneNumber = muRowMgr.RelatedDataRow(e.Column.Key)

            Select Case e.Column.Key
                Case helpMaster.SchemaRef.Fn(ConferenceParticipantMaster.Fields.Name, False)
                    valuesMaster.Name = StringManip.ObjectToString(e.NewValue)
                Case helpMaster.SchemaRef.Fn(ConferenceParticipantMaster.Fields.PhoneNumber, False)
                    valuesMaster.PhoneNumber = StringManip.ObjectToString(e.NewValue)
            End Select

            ' The lookup runs only when both name and phone number are filled. A half-entered row
            ' never triggers the duplicate check.
            If Not String.IsNullOrEmpty(valuesMaster.Name) AndAlso _
                Not String.IsNullOrEmpty(valuesMaster.PhoneNumber) Then
                Dim searchGroup As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.And)
                searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(helpMaster.SchemaRef.Fn(ConferenceParticipantMaster.Fields.Name, False), "=", valuesMaster.Name, DbType.String, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
                searchGroup.AddItemToSearch(New Unique.Utilities.Search.Item(helpMaster.SchemaRef.Fn(ConferenceParticipantMaster.Fields.PhoneNumber, False), "=", valuesMaster.PhoneNumber, DbType.String, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

                ' The LIST action is filtered by the search group and returns its rows in
                ' HashTable("DataSet"). Table 0 holds the matches.
                Dim msMasterResults As New ModelState("ConferenceCallParticipantMaster.LIST")
                msMasterResults.HashTable("SearchController_SearchGroup") = searchGroup
                WinController.TransferControl(msMasterResults)
                Dim dtMasterResults As DataTable = DirectCast(msMasterResults.HashTable("DataSet"), DataSet).Tables(0)
                ' Since record can not exist in add mode, they should use the already existing participant.
                If dtMasterResults.Rows.Count > 0 Then
                    ' Detached and Added rows are participants not yet saved, so the message
                    ' points the operator to the existing participant. Already-saved rows get a
                    ' rollback message instead. Both branches revert the edit the same way.
                    Select Case muRowMgr.RelatedDataRow.RowState
                        Case DataRowState.Detached, DataRowState.Added
                            DisplayMessage.Show("The newly added participant, " & valuesMaster.Name & ", already exists with the phone number, " & valuesMaster.PhoneNumber & ".  " & vbNewLine & "Please change the name or phone number entered or delete this row and use the already existing participant.")
                            e.NewValue = varOldPhoneNumber
                        Case Else
                            DisplayMessage.Show("The changes made to the current participant result in a duplicate participant.  The changes to this participant are not valid.  The changes to this record will be rolled back.")
                            e.NewValue = varOldPhoneNumber
                    End Select
                End If
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Sub m_treeConferenceAvailable_BeforeCellUpdate(sender As Object, e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.BeforeCellUpdateEventArgs) Handles m_treeConferenceAvailable.BeforeCellUpdate

    End Sub

    ''' <summary>
    ''' Double-clicking an available participant copies it into the assigned list. The checks run in
    ''' order, and any failure stops the assignment before a row is added.
    ''' </summary>
    Private Sub m_treeConferenceAvailable_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeConferenceAvailable.DoubleClickRow
        'Check that tree does not have any records that are missing required information.

        If TollTicketMain.TicketStatus = Unique.DTO.Table.TollTicketMain.Status.Void Then
            ' A voided ticket ignores double-clicks silently, without a message.
            Exit Sub
        End If


        ' Both trees load asynchronously. m_hsAssignedPhoneNumbers is built only when the assigned
        ' tree finishes loading, so the duplicate check further down needs that load to be
        ' complete.
        If Not (m_treeConferenceAssigned.IsDataInitialized AndAlso m_treeConferenceAvailable.IsDataInitialized) Then
            DisplayMessage.Show("Data has not finished loading.  Please try again after data is loaded.", "Data not yet loaded", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        ' New assignments are refused while any assigned row is missing required fields. This
        ' keeps at most one incomplete row in the list at a time.
        If m_treeConferenceAssigned.HasMissingRequiredFields(False) = True Then
            Call DisplayMessage.Show("Previous records not complete. Must complete them before adding new records.")
            Exit Sub
        End If

        'Check that the double-clicked row is not the pending add row
        If e.RowManager Is m_treeConferenceAvailable.PrimaryBand.PendingAddRow() Then
            DisplayMessage.Show("This participant record is not complete.  Please complete this record before adding it to the active participants list.", "Unable to assign participant", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        'Setup the assignment helper and see if a phone number is present
        Dim helpMaster As New ConferenceCallParticipantMaster(e.RowManager.RelatedDataRow)
        ' The helper wraps the assigned tree's whole dataset. Pointing CurrentRow at the new row
        ' below directs the value setters to that row.
        Dim helpAssigned As New ConferenceCallActiveParticipants(m_treeConferenceAssigned.PrimaryDataSet)

        'Make sure that this user has not already been added to the grid 
        If String.IsNullOrEmpty(helpMaster.Values.PhoneNumber) Then
            DisplayMessage.Show("Participant has no phone number.  Only participants with phone numbers may be added to conference calls.", "Unable to add participant", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If
        If String.IsNullOrEmpty(helpMaster.Values.Name) Then
            DisplayMessage.Show("Participant has no name.  Only participants with a name may be added to conference calls.", "Unable to add participant", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        'Check to see whether or not this number already exists for this conference call
        If ConferencePhoneNumberAlreadyAssigned(helpMaster.Values, helpAssigned) Then
            MessageBox.Show("The phone number of this participant is already in the assigned participants list.", "Participant List", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        'If a phone number was present then add this to the assigned tree
        Dim muRowMgr = m_treeConferenceAssigned.AddRow()

        helpAssigned.CurrentRow = muRowMgr.RelatedDataRow
        helpAssigned.Values.ParticipantGUID = helpMaster.Values.GUID
        helpAssigned.Values.ParticipantName = helpMaster.Values.Name
        helpAssigned.Values.PhoneNumber = helpMaster.Values.PhoneNumber
        ' ConferenceDetail must already be loaded, because the assignment is linked to the
        ' conference detail by its GUID.
        helpAssigned.Values.ConferenceCallDetailGUID = ConferenceDetail.GUID
        helpAssigned.Values.NotAvailable = False
        helpAssigned.Values.NoAnswer = False

        ' FinalizeAdd runs only after every field is set, so the row is committed with complete
        ' values.
        muRowMgr.FinalizeAdd(True)

        ' Recording the number here lets the next double-click on the same number be refused
        ' without re-reading the grid.
        m_hsAssignedPhoneNumbers.Add(helpAssigned.Values.PhoneNumber)

    End Sub

    ''' <summary>
    ''' Duplicates are judged by phone number alone against the in-memory set. Two participants with
    ''' different names but the same number count as duplicates.
    ''' </summary>
    Private Function ConferencePhoneNumberAlreadyAssigned(participantValues As ConferenceCallParticipantMaster.FieldValueClass, helpAssigned As ConferenceCallActiveParticipants) As Boolean
        Return m_hsAssignedPhoneNumbers.Contains(participantValues.PhoneNumber)
    End Function

    ''' <summary>
    ''' The set is built at most once per load of the assigned tree. LoadConferenceDetail sets it to
    ''' Nothing before reloading, so the next DataLoaded rebuilds it from fresh data.
    ''' </summary>
    Private Sub BuildAssignedParticipantPhoneNumberHashsetIfNeeded()
        If m_hsAssignedPhoneNumbers IsNot Nothing Then
            Return
        End If

        Dim helpAssigned As New ConferenceCallActiveParticipants(m_treeConferenceAssigned.PrimaryDataSet)
        m_hsAssignedPhoneNumbers = BuildAssignedParticipantPhoneNumberHashset(helpAssigned)
    End Sub

    ''' <summary>
    ''' Every phone number currently in the assigned dataset goes into the set. Duplicate numbers
    ''' collapse into one entry, and an empty dataset yields an empty set.
    ''' </summary>
    Private Function BuildAssignedParticipantPhoneNumberHashset(helpAssigned As ConferenceCallActiveParticipants) As HashSet(Of String)
        Dim hsAssignedPhoneNumbers As New HashSet(Of String)
        'Load all existing assigned participants so as to avoid duplication
        Dim lstAllCurrentAssignments = helpAssigned.GetAllRowValues()
        For Each CurrentAssignment In lstAllCurrentAssignments
            hsAssignedPhoneNumbers.Add(CurrentAssignment.PhoneNumber)
        Next
        Return hsAssignedPhoneNumbers
    End Function

    Private Sub UpdateParticipantDropdownAfterSelection(participantValues As ConferenceCallParticipantMaster.FieldValueClass, helpAssigned As ConferenceCallActiveParticipants)
        'Update the dropdown directly so that the new participant shows up in the list.
        '   Get Dropdown Table Name
        '   Get Dropdown Table Data
        '   Add New Record to Drop down
        '   Update Dropdown
        Dim fieldParticipantName As String = helpAssigned.SchemaRef.Fn(ConferenceCallParticipantAssignment.Fields.ParticipantName, False)
        Dim dropdownTable As String = Unique.CAIRS.Common.Display.Properties.DropDownTableName(fieldParticipantName)
        Dim dt As DataTable
        dt = m_treeConferenceAssigned.PrimaryDataSet.Tables(dropdownTable)
        Dim schemaHelp As New Unique.CAIRS.Common.Schema.Utility.DropdownTableStandard(dropdownTable)
        schemaHelp.AddToTable(dt, participantValues.GUID, participantValues.Name)
        m_treeConferenceAssigned.PrimaryBand.DropdownUpdateFromDataTable(fieldParticipantName, dt, True)

    End Sub

    ''' <summary>
    ''' On a voided ticket, every column is disabled and row deletion is turned off. Otherwise only
    ''' the button style of the connected-to-requestor hyperlink column changes here.
    ''' </summary>
    Private Sub MakeAppropriateAssignedParticipantFieldsReadOnly()
        Dim gridBand As UltraGridBand = grdAssignedParticipants.UltraGrid.Rows.Band

        If TollTicketMain.TicketStatus = Unique.DTO.Table.TollTicketMain.Status.Void Then
            ' When the toll ticket is voided, make the fields and delete button readonly.
            For Each currentColumn As UltraGridColumn In gridBand.Columns
                currentColumn.CellActivation = Activation.Disabled
                currentColumn.ButtonDisplayStyle = ButtonDisplayStyle.OnCellActivate
            Next
            gridBand.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.False
        Else
            'When the toll ticket has not been voided, the only column to have the hyperlink is the connected to requestor column. 
            Dim hypertextColumn As UltraGridColumn = gridBand.Columns(ConferenceCallParticipantAssignment.Fields.ConnectedToRequestorHyperlink.ToString)
            ' The button of the connected to requestor column is displayed when the cell is activated.
            hypertextColumn.ButtonDisplayStyle = ButtonDisplayStyle.OnCellActivate
        End If
    End Sub

    Private WithEvents m_uGridAssignedParticipant As UltraGrid
    ''' <summary>
    ''' Clicking a cell button toggles the connect time. An empty cell is stamped with the local
    ''' current time, and the hidden ConnectedToRequestorDateTime cell gets the same instant in UTC.
    ''' A cell that already has a value is cleared, along with its UTC counterpart.
    ''' </summary>
    Private Sub m_uGridAssignedParticipant_ClickCellButton(sender As Object, e As CellEventArgs) Handles m_uGridAssignedParticipant.ClickCellButton
        If TollTicketMain.TicketStatus = Unique.DTO.Table.TollTicketMain.Status.Void Then
            Exit Sub
        End If

        Dim dtConnectedToUser As DateTime?
        'Assumes that current column that was clicked is the ConnectedToRequestorButton 
        Dim cellConnectedToRequestorDateTime As UltraGridCell = e.Cell.Row.Cells(ConferenceCallParticipantAssignment.Fields.ConnectedToRequestorDateTime.ToString)
        ' A value that ConvHelper.TryDate cannot read as a date is treated the same as empty, so
        ' the click sets a new time instead of clearing.
        dtConnectedToUser = ConvHelper.TryDate(e.Cell.Value)
        If Not dtConnectedToUser.HasValue Then
            dtConnectedToUser = Now
            e.Cell.Value = dtConnectedToUser.Value
            cellConnectedToRequestorDateTime.Value = dtConnectedToUser.Value.ToUniversalTime
        Else 'If there is a value, then the current value of the cell will be deleted.
            e.Cell.Value = DBNull.Value
            cellConnectedToRequestorDateTime.Value = DBNull.Value
        End If
    End Sub

    Private WithEvents m_uGridAvailableParticipant As UltraGrid
    ''' <summary>
    ''' The phone number column of the available grid accepts only digits and control keys while
    ''' typing.
    ''' </summary>
    Private Sub m_uGridAvailableParticipant_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles m_uGridAvailableParticipant.KeyPress
        Dim sourceGrid As UltraGrid
        Dim activeCell As UltraGridCell

        sourceGrid = m_uGridAvailableParticipant
        activeCell = sourceGrid.ActiveCell
        If activeCell IsNot Nothing Then
            Select Case activeCell.Column.Key
                Case CType(ConferenceParticipantMaster.Fields.PhoneNumber, ConferenceParticipantMaster.Fields).ToString
                    CancelKeyPressForNonNumericKey(sender:=sourceGrid, e:=e)
            End Select
        End If
    End Sub
#End Region
#Region " SingleDetail / ConferenceDetail "

    Private WithEvents m_uGridAmcConferenceDetail As UltraGrid
    ''' <summary>
    ''' The AMC creates its grid itself. Assigning the WithEvents field here is what attaches the
    ''' KeyPress handler to the grid that actually exists.
    ''' </summary>
    Private Sub amcConferenceDetail_GridCreated(sender As Object, gridReference As UltraGrid) Handles amcConferenceDetail.GridCreated
        m_uGridAmcConferenceDetail = amcConferenceDetail.UGrid
    End Sub

    Private Sub amcConferenceDetail_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles m_uGridAmcConferenceDetail.KeyPress
        Dim sourceGrid As UltraGrid
        Dim activeCell As UltraGridCell

        sourceGrid = amcConferenceDetail.UGrid
        activeCell = sourceGrid.ActiveCell
        If activeCell IsNot Nothing Then
            Select Case activeCell.Column.Key
                Case CType(ConferenceCallTicketDetail.Fields.NumberOfParticipants, ConferenceCallTicketDetail.Fields).ToString
                    CancelKeyPressForNonNumericKey(sender:=sourceGrid, e:=e)
            End Select
        End If
    End Sub

    Private WithEvents m_uGridAmcSingleDetail As UltraGrid
    ''' <summary>
    ''' Same as the conference grid: the KeyPress handler below is attached only once this
    ''' assignment runs.
    ''' </summary>
    Private Sub amcSingleDetail_GridCreated(sender As Object, gridReference As UltraGrid) Handles amcSingleDetail.GridCreated
        m_uGridAmcSingleDetail = amcSingleDetail.UGrid
    End Sub

    Private Sub amcSingleDetail_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles m_uGridAmcSingleDetail.KeyPress
        Dim sourceGrid As UltraGrid
        Dim activeCell As UltraGridCell

        sourceGrid = amcSingleDetail.UGrid
        activeCell = sourceGrid.ActiveCell
        If activeCell IsNot Nothing Then
            Select Case activeCell.Column.Key
                Case CType(TollTicketDetail.Fields.From_Number, TollTicketDetail.Fields).ToString, _
                     CType(TollTicketDetail.Fields.Called_Number, TollTicketDetail.Fields).ToString
                    CancelKeyPressForNonNumericKey(sender:=sourceGrid, e:=e)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only characters typed one at a time pass through KeyPress. Char.IsNumber accepts any Unicode
    ''' number character, not just 0 through 9.
    ''' </summary>
    Private Sub CancelKeyPressForNonNumericKey(sender As UltraGrid, e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsControl(e.KeyChar) Then
            Exit Sub 'allow control characters (such as delete or backspace)
        ElseIf Not Char.IsNumber(e.KeyChar) Then
            e.Handled = True 'cancel event for anything other than numeric characters
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Validation runs first, and that step also copies the comments text into TollTicketMain.
    ''' Returns False if validation fails or the ticket type is neither Single nor Conference.
    ''' </summary>
    Public Function CallConnected() As Boolean
        ' This is the event code for the action connected to the ribbon to set the 
        ' connect time on either the caller (Single) or receiver (Conference).

        'Validate the toll ticket detail before making any changes
        Dim blnSuccessfulSave As Boolean = SaveDetails_ValidateCustomData()
        If Not blnSuccessfulSave Then
            Return False
        End If

        'Connect the appropriate time based on the ticket type
        Dim dtmConnectTime As DateTime = DateAndTime.Now

        Select Case TollTicketMain.TicketType
            Case Unique.DTO.Table.TollTicketMain.Type.ConferenceCall
                ' An existing connect time is kept, so repeated calls never move the first connect
                ' time forward.
                If Not ConferenceDetail.ConnectionToRequestorMadeTimeStamp.HasValue Then
                    ConferenceDetail.ConnectionToRequestorMadeTimeStamp = dtmConnectTime
                    ' The local and UTC stamps are derived from the same instant, so they always
                    ' describe the same moment.
                    ConferenceDetail.UTCConnectionToRequestorMadeTimeStamp = dtmConnectTime.ToUniversalTime
                    amcConferenceDetail.HasChanges = True
                End If
            Case Unique.DTO.Table.TollTicketMain.Type.SingleCall
                If Not SingleDetail.ConnectionMadeTimeStamp.HasValue Then
                    SingleDetail.ConnectionMadeTimeStamp = dtmConnectTime
                    SingleDetail.UTCConnectionMadeTimeStamp = dtmConnectTime.ToUniversalTime
                    amcSingleDetail.HasChanges = True
                End If
            Case Else
                DisplayMessage.Show("Invalid ticket type.  Unable to connect call.", "Invalid Ticket Type")
                Return False
        End Select

        Return True
    End Function
    Public Sub CallCompleted()
        Try
            'Push the ticket through the connect logic
            If Not CallConnected() Then
                Exit Sub
            End If

            'Declare logic to determine if the call was connected or not
            Dim blnCallConnected As Boolean = False

            Select Case TollTicketMain.TicketType
                Case Unique.DTO.Table.TollTicketMain.Type.SingleCall
                    blnCallConnected = SingleDetail.ConnectionMadeTimeStamp.HasValue
                Case Unique.DTO.Table.TollTicketMain.Type.ConferenceCall
                    blnCallConnected = ConferenceDetail.ConnectionToRequestorMadeTimeStamp.HasValue
                Case Else
                    DisplayMessage.Show("Invalid ticket type.  Unable to complete call.", "Invalid Ticket Type")
                    Exit Sub
            End Select

            'If the call was connected then set the closing fields and change the status and control number status
            If Not blnCallConnected Then
                DisplayMessage.Show("This ticket cannot be completed because the call has not been connected yet.", "Unable to complete call", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If

            ' Closing data, status and control number are changed before the save prompt.
            ' Answering No leaves those changes pending on the form.
            TollTicketMain.ClosingDateTime = Now
            TollTicketMain.ClosingOperatorNumber = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.OperatorNumber
            TollTicketMain.TicketStatus = Unique.DTO.Table.TollTicketMain.Status.Complete
            amcTollTicketHeader.HasChanges = True
            ' The control number is marked Used and tied to this ticket's GUID.
            ctlTTControlNumber.ChangeControlNumberStatus(Unique.DTO.Table.TollTicketControlNumbers.Status.Used, TollTicketMain.GUID)

            'Ask user if they want to save and proceed with completing the record in the editor
            If DisplayMessage.Show("Would you like to save and close this ticket?", "Save and Close Ticket", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Me.OnNeedToSave(closeAfterSave:=True)
            End If
        Catch tgeEx As Exception
            DisplayMessage.ShowErrorForm(Me, tgeEx, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
    ''' <summary>
    ''' Validation runs before the status check, so an invalid ticket is refused even when it is
    ''' Complete or Void.
    ''' </summary>
    Public Sub ReopenTicket()
        Try
            ' Order of operations
            '   1. Validate Fields -> If Pass then
            '   2. Get control number information
            '   3. Update control number information
            '   4. Update toll ticket main information
            '   5. Save to database

            'Validate the ticket details before changing the status
            Dim blnCanContinue As Boolean = SaveDetails_ValidateCustomData()
            If Not blnCanContinue Then
                Exit Sub
            End If

            'Stop processing if the ticket cannot be reopened because it is not either complete or void
            Select Case TollTicketMain.TicketStatus
                Case Unique.DTO.Table.TollTicketMain.Status.Complete, Unique.DTO.Table.TollTicketMain.Status.Void
                    'Continue Processing
                Case Else
                    DisplayMessage.Show("This ticket is not complete or void and cannot be reopened.", "Cannot reopen ticket", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
            End Select

            ' The control number goes back to Assigned before the ticket fields are reset. If this
            ' call throws, the ticket status is left unchanged.
            ctlTTControlNumber.ReOpenTollTicket(Unique.DTO.Table.TollTicketControlNumbers.Status.Assigned, TollTicketMain.GUID)

            'Legitimate to Reopen, therefore complete the steps
            'Set closing data
            TollTicketMain.ClosingDateTime = Nothing
            ' Closing date and operator are cleared so a reopened ticket carries no closing data
            ' until it is completed again.
            TollTicketMain.ClosingOperatorNumber = String.Empty
            TollTicketMain.TicketStatus = Unique.DTO.Table.TollTicketMain.Status.Active
            amcTollTicketHeader.HasChanges = True

            ' The save keeps the form open, unlike complete and void, which ask to close.
            OnNeedToSave(closeAfterSave:=False)

        Catch tgeEx As Exception
            DisplayMessage.ShowErrorForm(Me, tgeEx, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Public Sub VoidTollTicket()
        Try
            ' Voiding is gated by the ControlNumbersAssigned.DELETE privilege, not by a
            ' toll-ticket-specific action.
            If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("ControlNumbersAssigned.DELETE") Then
                DisplayMessage.Show("Your user privileges do not allow you to void toll tickets.  If you believe that you should have this permission, contact your cairs.net administrator.  You will need the following permission:  " & Unique.CAIRS.Common.ActionItem.DeriveActionCaption("ControlNumbersAssigned.DELETE"))
                Exit Sub
            End If


            If TollTicketMain.TicketType = Unique.DTO.Table.TollTicketMain.Type.ConferenceCall Then
                If m_treeConferenceAvailable(True) Then
                    Exit Sub
                End If
            End If

            Dim currentTCOGUID = ctlTTControlNumber.TCOGuid

            Dim VIP_TcoRow = ctlTTControlNumber.GetVIP_TCORow()
            Dim VipTCOGuid = GuidHelper.ObjectToGuid(VIP_TcoRow(TCOMain.Fields.GUID.ToString))

            Dim strDeciding As String
            ' An empty TCO GUID is treated the same as the VIP TCO. The message only informs the
            ' operator, and the same ChangeControlNumberStatus call below runs in both cases.
            If currentTCOGUID = Guid.Empty OrElse currentTCOGUID = VipTCOGuid Then
                strDeciding = "VIP Control Number: """ & ctlTTControlNumber.ControlNumber & """ will be deleted"
            Else
                strDeciding = "Status of Control Number: """ & ctlTTControlNumber.ControlNumber & """ will be changed to ""Available"""
            End If
            'Confirm with user that s/he should unassign all control numbers and change the status of this toll ticket to void
            If MessageBox.Show(strDeciding, "Manage Control Numbers", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            'Force the user to enter a note about WHY he should void this control number
            Using frmAddNote As New frmEnterNote()
                Dim objDialogResponse As frmEnterNote.ReturnNote
                objDialogResponse = frmAddNote.ShowAddNote("Enter reason for voiding toll ticket", "Please enter the reason why this toll ticket is being voided.", String.Empty, False)
                If objDialogResponse.ReturnValue <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If

                ' The note replaces the whole comments text instead of being appended to it.
                txtComments.Text = objDialogResponse.Note
            End Using

            ctlTTControlNumber.ChangeControlNumberStatus(Unique.DTO.Table.TollTicketControlNumbers.Status.Available, TollTicketMain.GUID)
            TollTicketMain.TicketStatus = Unique.DTO.Table.TollTicketMain.Status.Void
            amcTollTicketHeader.HasChanges = True
            ' Blank required fields are filled with "VOID" so the required-field validation run on
            ' save does not block a voided ticket.
            SetRequiredFieldsToVoid()
            OnNeedToSave(closeAfterSave:=True)
        Catch tgeEx As Exception
            DisplayMessage.ShowErrorForm(Me, tgeEx, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' A ticket whose type is not set has no detail AMC, so nothing is filled.
    ''' </summary>
    Private Sub SetRequiredFieldsToVoid()
        Select Case TollTicketMain.TicketType
            Case Unique.DTO.Table.TollTicketMain.Type.ConferenceCall
                SetMissingRequiredFieldsInAMCToVOID(amcConferenceDetail)
            Case Unique.DTO.Table.TollTicketMain.Type.SingleCall
                SetMissingRequiredFieldsInAMCToVOID(amcSingleDetail)
            Case Else
                ' If the Toll Ticket Type is NOT set then there is NO AMC to set the Void
                ' on.
                Exit Sub
        End Select
    End Sub

    'Manually goes through each column and sets required fields to "VOID" if they are blank
    Private Sub SetMissingRequiredFieldsInAMCToVOID(amc As AddModifyDisplayControl)
        ' Only columns marked required are touched. A value counts as blank when it is DBNull or
        ' converts to an empty string.
        For Each currentColumn As DataColumn In amc.DisplayTable.Columns
            If Unique.CAIRS.Common.Display.Properties.ColumnRequired(currentColumn) Then
                Dim varcurrentValue As Object
                varcurrentValue = amc.CurrentFieldValue(currentColumn.ColumnName, True, False, False)
                If varcurrentValue Is DBNull.Value OrElse _
                     StringManip.ObjectToString(varcurrentValue) = String.Empty Then
                    amc.CurrentFieldValue(currentColumn.ColumnName, True, False, False) = "VOID"
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Order matters here. The main helper must exist before any later step reads TollTicketMain.
    ''' Layout and initial values come before the type-specific load, which keys on
    ''' TollTicketMain.GUID. On an exception the error is shown and False is returned without
    ''' calling the base.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        'Initialize all the display properties of  the different grids on the tab control
        Try
            amcTollTicketHeader.MakeReadOnly(Activation.Disabled)

            LoadDetails_AfterLoad_SetTollTicketMainHelper()

            'Do overall TollTicketMain setup based on the data already/now loaded
            CopyHeaderCommentToTextBoxOnLoad()

            UpdateFormLayoutByTollTicketType()

            SetInitialValuesIfNewRecord()

            LoadControlNumber()

            LoadTypeSpecificData()

        Catch tgeEx As Exception
            DisplayMessage.ShowErrorForm(Me, tgeEx, ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)

    End Function

    'Load the toll ticket main helper to be able to use the values saved within it.
    Private Sub LoadDetails_AfterLoad_SetTollTicketMainHelper()
        ' TollTicketMain reads through this helper, so the property is unusable until this runs.
        ' It is rebuilt after each save so it wraps the header's current DisplayData.
        m_tollTicketMain = New TollTicket.Main(amcTollTicketHeader.DisplayData)
        m_tollTicketMain.SetCurrentRowToFirstRow(True)
    End Sub

    'Copies the comments of the header amc into the comments textbox on the docked area for ease of development. 
    Private Sub CopyHeaderCommentToTextBoxOnLoad()
        txtComments.Text = TollTicketMain.TollTicketComments
        If TollTicketMain.TicketStatus = Unique.DTO.Table.TollTicketMain.Status.Void Then
            ' When the toll ticket is voided, make the comment of the toll ticket read only.
            txtComments.ReadOnly = True
        End If
    End Sub

    ' Sets three default values of the toll ticket if it is a new record.
    Private Sub SetInitialValuesIfNewRecord()
        If IsNewRecord Then
            Dim dtmNow As DateTime

            dtmNow = System.DateTime.Now

            'Stores id number that is corresponds to the unique ticks on that DateTime
            TollTicketMain.IDNumber = "TT" & dtmNow.Ticks.ToString
            TollTicketMain.OpeningOperatorNumber = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.OperatorNumber
            ' The opening time and the ID come from the same DateTime, so the ID's ticks match
            ' OpeningDateTime exactly.
            TollTicketMain.OpeningDateTime = dtmNow
        End If
    End Sub

    Private Sub LoadTypeSpecificData()
        ' A ticket of type None loads no detail data. The detail AMCs and participant trees stay
        ' uninitialized.
        Select Case TollTicketMain.TicketType

            Case Unique.DTO.Table.TollTicketMain.Type.SingleCall
                LoadSingleDetail()

            Case Unique.DTO.Table.TollTicketMain.Type.ConferenceCall
                LoadConferenceDetail()


        End Select

    End Sub
    ''' <summary>
    ''' A new ticket loads through the insert-begin action and an existing one through select. Both
    ''' are keyed by the main ticket GUID.
    ''' </summary>
    Private Sub LoadSingleDetail()
        Dim loadAction As String
        loadAction = GetLoadAction(New Unique.CAIRS.Common.Actions.TollTicketSingle())

        Dim ms As New Unique.Utilities.ModelState(loadAction)

        ms.HashTable("GUID") = TollTicketMain.GUID
        WinController.TransferControl(ms)

        amcSingleDetail.Initialize(ms, 0, Nothing)

        LoadSingleDetail_SetHelper()
        ' A new single detail row is linked to the main ticket here, since the insert-begin load
        ' does not carry the link.
        If amcSingleDetail.IsNewRecord Then
            SingleDetail.TTMainGUID = TollTicketMain.GUID
        End If
        ' Once the table has been loaded into the amc, change ConnectionMadeTimeStamp, disconnectionMadeTimeStamp, and timestamps to be readonly entirely.
        If TollTicketMain.TicketStatus = Unique.DTO.Table.TollTicketMain.Status.Void Then
            ' When the toll ticket is voided, make all the single detail table read only.
            amcSingleDetail.MakeReadOnly(Activation.Disabled)
        Else
            ' When the toll ticket is NOTvoided, of the single detail table, only make the call routing and dialed codes/agent column readonly
            ' The three time stamps are set to be read only from the schema. Do not forecd them to be editable in the schema.
            amcSingleDetail.MakeReadOnly(TollTicketDetail.Fields.NumberOrCodeDialedCallRoutingCodes.ToString, Activation.Disabled, True)
        End If

    End Sub

    Private Sub LoadSingleDetail_SetHelper()
        Dim helpSingleDetail As New SingleDetail(amcSingleDetail.DisplayData)
        helpSingleDetail.SetCurrentRowToFirstRow(True)

        SingleDetail = helpSingleDetail.Values
    End Sub


    Private Sub LoadConferenceDetail()
        Dim loadAction As String
        loadAction = GetLoadAction(New Unique.CAIRS.Common.Actions.TollTicketConference())

        Dim ms As New Unique.Utilities.ModelState(loadAction)

        ms.HashTable("GUID") = TollTicketMain.GUID
        WinController.TransferControl(ms)

        amcConferenceDetail.Initialize(ms, 0, Nothing)
        ' Once the table has been loaded into the amc, change ConferenceStartedTimeStamp, ConferenceEndedTimeStamp, and timestamps to be readonly entirely.
        If TollTicketMain.TicketStatus = Unique.DTO.Table.TollTicketMain.Status.Void Then
            ' When the toll ticket is voided, make all the conference detail table read only.
            amcConferenceDetail.MakeReadOnly(Activation.Disabled)
        Else
            ' When the toll ticket is NOTvoided, of the conference detail table, only make the call routing codes column readonly
            amcConferenceDetail.MakeReadOnly(ConferenceCallTicketDetail.Fields.ConferenceCallRoutingCodes.ToString, Activation.Disabled, True)
        End If
        ' The helper must be set before the participant trees are created. The assigned tree loads
        ' by ConferenceDetail.GUID, and new assignments copy that GUID.
        LoadConferenceDetail_SetHelper()
        If amcConferenceDetail.IsNewRecord Then
            Dim dtmNow As DateTime

            dtmNow = System.DateTime.Now

            ConferenceDetail.TTMainGUID = TollTicketMain.GUID
            ' A new conference is scheduled 30 minutes after creation, and the reminder is set to
            ' creation time. Opened at 14:10, it is scheduled for 14:40 with a 14:10 reminder.
            ConferenceDetail.ScheduledDateTime = DateAdd(DateInterval.Minute, 30, dtmNow)
            ConferenceDetail.ReminderDateTime = dtmNow
        End If

        SetDateTimeMaskInputForColumn(amcConferenceDetail.UGrid.Rows.Band.Columns(ConferenceCallTicketDetail.Fields.Scheduled_Date_Time.ToString))
        SetDateTimeMaskInputForColumn(amcConferenceDetail.UGrid.Rows.Band.Columns(ConferenceCallTicketDetail.Fields.Connection_To_Requestor_Made_TimeStamp.ToString))

        ' The trees are recreated on every call. Assigning the WithEvents fields moves all
        ' handlers to the new controllers and drops the old ones.
        m_treeConferenceAvailable = New UniqueGridTreeController(grdAvailableParticipants.UltraGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.ConferenceCallParticipantMaster, Nothing))
        m_treeConferenceAvailable.PrimaryBand.AllowAddNewOption = AllowAddNew.FixedAddRowOnTop
        m_treeConferenceAvailable.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True
        m_treeConferenceAvailable.PrimaryBand.BandCaption = "Available Participants NOT part of conference call (add if they don't exist)"
        m_treeConferenceAvailable.PrimaryBand.Grid.StyleSetName = "Office2007"
        ' The load is asynchronous. Handlers that need the data check IsDataInitialized or wait
        ' for DataLoaded.
        m_treeConferenceAvailable.LoadDataAsync()

        ' The set is cleared before the assigned tree reloads so DataLoaded rebuilds it from the
        ' new data instead of keeping numbers from a previous load.
        m_hsAssignedPhoneNumbers = Nothing
        m_treeConferenceAssigned = New UniqueGridTreeController(grdAssignedParticipants.UltraGrid, New CAIRS.ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.ConferenceCallParticipantAssignment, Nothing))
        m_treeConferenceAssigned.PrimaryBand.AllowAddNewOption = AllowAddNew.No
        m_treeConferenceAssigned.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.True
        m_treeConferenceAssigned.PrimaryBand.BandCaption = "Participants who will participate in the conference call"
        m_treeConferenceAssigned.PrimaryBand.Grid.StyleSetName = "Office2007"
        m_treeConferenceAssigned.LoadDataAsync(ConferenceDetail.GUID)
    End Sub

    Private Sub SetDateTimeMaskInputForColumn(gridColumn As UltraGridColumn)
        ' Infragistics mask tokens for the culture's date and time, so both parts can be typed in
        ' one cell.
        gridColumn.MaskInput = "{date} {time}"
    End Sub

    Private Sub LoadConferenceDetail_SetHelper()
        Dim helpConferenceDetail As New ConferenceDetail(amcConferenceDetail.DisplayData)
        helpConferenceDetail.SetCurrentRowToFirstRow(True)
        ConferenceDetail = helpConferenceDetail.Values
    End Sub


    ''' <summary>
    ''' A new record begins with the insert-begin action, which prepares a blank row. An existing
    ''' record is selected.
    ''' </summary>
    Private Function GetLoadAction(actionClass As Unique.CoreBase.ActionBase.IActionBasic) As String
        If Me.IsNewRecord Then
            Return actionClass.InsertBeginKey
        Else
            Return actionClass.SelectKey
        End If
    End Function

    ''' <summary>
    ''' New tickets have no assigned control number yet. It is assigned after the first save in
    ''' SaveDetails_AfterSave.
    ''' </summary>
    Private Sub LoadControlNumber()
        If Me.IsNewRecord Then
            Exit Sub
        Else
            'This function will load the control number in the header into the uctltoll ticket control number
            Dim StInternalNumber As String
            Dim StDescription As String
            Dim guidCNAGuid As Guid

            'Get the control number information that is in the key fields the initial AMC
            StInternalNumber = GetControlNumberFieldFromMainModel(TollTicketControlNumbers.Fields.InternalNumber.ToString)
            StDescription = GetControlNumberFieldFromMainModel(TCOMain.Fields.Description.ToString)
            ' The assignment GUID comes from the header ModelState key fields, not from the
            ' header's display data.
            guidCNAGuid = GuidHelper.ObjectToGuid(amcTollTicketHeader.ModelState.HashTable(Common.Schema.ControlNumbersAssigned.Fields.GUID.ToString))

            ctlTTControlNumber.LoadControlNumber(StInternalNumber, StDescription, guidCNAGuid)
        End If
    End Sub

    'In the ModelState for the amcTollTicketHeader there are key fields that store the control number information 
    'Returns the inputted field (TollTicketControlNumbers.Fields.InternalNumber.ToString or TCOMain.Fields.Description.ToString)
    'from the current ModelState for amcTollTicketHeader.
    Private Function GetControlNumberFieldFromMainModel(whichField As String) As String
        ' A missing key yields whatever StringManip.ObjectToString returns for Nothing. This code
        ' does not treat it as an error.
        Return StringManip.ObjectToString(amcTollTicketHeader.ModelState.HashTable(whichField))
    End Function

#Region " Model Tree Controller DataLoaded "
    ''' <summary>
    ''' The phone number set is built only after the assigned data exists, which is why it is
    ''' created here and not when the tree is constructed.
    ''' </summary>
    Private Sub m_treeConferenceAssigned_DataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeConferenceAssigned.DataLoaded
        'Attach Search - do this first so columns will actually exist (since many columns are moved below)
        srchAssignedParticipants.InitControl(m_treeConferenceAssigned, False)
        MakeAppropriateAssignedParticipantFieldsReadOnly()
        BuildAssignedParticipantPhoneNumberHashsetIfNeeded()
        ' This runs after the read-only setup and sets its own activation and button style for the
        ' connect button column, whatever the ticket status.
        SetConnectButtonInAssignedParticipantList()
    End Sub

    Private Sub m_treeConferenceAvailable_DataLoaded(sender As Object, e As UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeConferenceAvailable.DataLoaded
        srchAvailableParticipants.InitControl(m_treeConferenceAvailable, False)
    End Sub

    Private Sub SetConnectButtonInAssignedParticipantList()
        Dim column As UltraGridColumn
        column = grdAssignedParticipants.UltraGrid.Rows.Band.Columns(ConferenceCallParticipantAssignment.Fields.ConnectedToRequestorButton.ToString)
        'Load custom icon as a button on the button column
        column.Style = ColumnStyle.EditButton
        column.CellButtonAppearance.Image = My.Resources.Images.Go_24
        'Disable this activate column
        column.CellActivation = Activation.Disabled 'don't allow editing
        column.ButtonDisplayStyle = ButtonDisplayStyle.Always
        column.Format = "G"
        column.Header.ToolTipText = "Click the image in the cell below to set the connect time to the current date and time."
    End Sub
#End Region

    ''' <summary>
    ''' The participant trees are created only for conference tickets, so they are read only inside
    ''' the Conference branch. Reading them for other types would hit Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            'AMC's HasChanges returns boolean not nulls.
            'validate each document

            If txtComments.Text <> TollTicketMain.TollTicketComments Then
                Return True
            End If

            Select Case TollTicketMain.TicketType
                Case Unique.DTO.Table.TollTicketMain.Type.SingleCall
                    If amcSingleDetail.HasChanges Then
                        Return True
                    End If
                Case Unique.DTO.Table.TollTicketMain.Type.ConferenceCall
                    If amcConferenceDetail.HasChanges Then
                        Return True
                    End If
                    ' If the available participants have changed new records could have been added
                    If m_treeConferenceAvailable.HasChanges Then
                        Return True
                    End If
                    ' If assigned participants have changed then new records could also have been added
                    If m_treeConferenceAssigned.HasChanges Then
                        Return True
                    End If
            End Select


            'If all tabs pass the updated test then the app passes the changed test.
            Return MyBase.HasChanges 'did not change so allow base code pass
        End Get
    End Property

    Public Event NeedToSave(ByVal sender As Object, ByVal e As NeedToSaveEventArgs)
    Public Class NeedToSaveEventArgs
        Inherits EventArgs
        Public Sub New(ByVal p_closeAfterSave As Boolean)
            CloseAfterSave = p_closeAfterSave
        End Sub
        Public Property CloseAfterSave As Boolean
    End Class

    Private Sub OnNeedToSave(closeAfterSave As Boolean)
        RaiseEvent NeedToSave(Me, New NeedToSaveEventArgs(closeAfterSave))
    End Sub

    ''' <summary>
    ''' Checks stop at the first failure and each failure shows its own message. The comments are
    ''' copied into TollTicketMain only after every check, including the base check, has passed.
    ''' </summary>
    Protected Overrides Function SaveDetails_ValidateCustomData() As Boolean
        'This function will validate the data of the controls on the form before saving.
        Select Case TollTicketMain.TicketType
            Case Unique.DTO.Table.TollTicketMain.Type.SingleCall
                If Not amcSingleDetail.ValidateAMCData(True, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.") Then
                    Return False
                End If

                If Not VerifyActionAllowed(GetSaveAction(amcSingleDetail.IsNewRecord, New Unique.CAIRS.Common.Actions.TollTicketSingle)) Then
                    Return False
                End If

            Case Unique.DTO.Table.TollTicketMain.Type.ConferenceCall
                If Not amcConferenceDetail.ValidateAMCData(True, "Some required fields have not been filled out.  Please fill out all required fields before proceeding.") Then
                    Return False
                End If

                If Not VerifyActionAllowed(GetSaveAction(amcConferenceDetail.IsNewRecord, New Unique.CAIRS.Common.Actions.TollTicketConference)) Then
                    Return False
                End If

                If Not m_treeConferenceAvailable.ValidateData(True) Then
                    Return False
                End If

                ' Each participant list must hold at least one grid row before a conference ticket
                ' can be saved.
                If Not (m_treeConferenceAvailable.UltraGridRef.Rows.Any()) Then
                    DisplayMessage.ShowMessage("A conference ticket cannot be saved unless there is at least one participant in the available participants list.", MsgBoxStyle.Exclamation, Nothing)
                    Return False
                End If

                ' Any change to a tree requires both UPDATE and INSERT privileges, whether the
                ' change was an edit or a new row.
                If m_treeConferenceAvailable.HasChanges Then
                    If Not VerifyActionAllowed("ConferenceCallParticipantMaster.UPDATE") Then
                        Return False
                    End If
                    If Not VerifyActionAllowed("ConferenceCallParticipantMaster.INSERT") Then
                        Return False
                    End If
                End If

                If Not m_treeConferenceAssigned.ValidateData(True) Then
                    Return False
                End If

                If Not (m_treeConferenceAssigned.UltraGridRef.Rows.Any()) Then
                    DisplayMessage.ShowMessage("A conference ticket cannot be saved unless there is at least one participant in the assigned participants list.", MsgBoxStyle.Exclamation, Nothing)
                    Return False
                End If

                If m_treeConferenceAssigned.HasChanges Then
                    If Not VerifyActionAllowed("ConferenceCallParticipantAssignment.UPDATE") Then
                        Return False
                    End If
                    If Not VerifyActionAllowed("ConferenceCallParticipantAssignment.INSERT") Then
                        Return False
                    End If
                End If

            Case Else
                ' Type None is refused here, so SaveTypeSpecificData normally never sees it.
                DisplayMessage.ShowMessage("A toll ticket cannot be saved unless single or conference has been selected.", MsgBoxStyle.Exclamation, Nothing)
                Return False
        End Select

        If Not MyBase.SaveDetails_ValidateCustomData() Then
            Return False
        End If

        ' If the comments textbox differs from the stored value then update the stored value in the toll ticket main table.
        If TollTicketMain.TollTicketComments <> txtComments.Text Then
            TollTicketMain.TollTicketComments = txtComments.Text
        End If

        Return True 'don't error
    End Function

    Private Function VerifyActionAllowed(actionKey As String) As Boolean
        Dim blnAllowed As Boolean
        blnAllowed = Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(actionKey)
        If Not blnAllowed Then
            DisplayMessage.ShowMessage("Action not allowed:  " & Unique.CAIRS.Common.ActionItem.DeriveActionCaption(actionKey) & vbNewLine & "Please have your system administrator update your profile to perform this action.", MsgBoxStyle.Exclamation, Nothing)
        End If

        Return blnAllowed
    End Function

    ''' <summary>
    ''' The main helper is rebuilt first so TollTicketMain.GUID reflects the saved header before the
    ''' control number and detail rows are linked to it. The base runs only if both later steps
    ''' succeed.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        LoadDetails_AfterLoad_SetTollTicketMainHelper()
        If Not AssignControlNumberIfNew() Then
            Return False
        End If

        If Not SaveTypeSpecificData() Then
            Return False
        End If
        Return MyBase.SaveDetails_AfterSave()
    End Function

    Private Function AssignControlNumberIfNew() As Boolean
        Return ctlTTControlNumber.AssignControlNumber(TollTicketMain.GUID)
    End Function

    Private Function SaveTypeSpecificData() As Boolean
        Select Case TollTicketMain.TicketType
            Case Unique.DTO.Table.TollTicketMain.Type.SingleCall
                Return SaveSingleCall()
            Case Unique.DTO.Table.TollTicketMain.Type.ConferenceCall
                Return SaveConferenceCall()
            Case Else
                ' This throws instead of returning False, because validation is expected to have
                ' rejected type None already.
                Throw New UniqueException("A toll ticket cannot be saved unless single or conference has been selected.")
        End Select
    End Function

    Private Function SaveSingleCall() As Boolean
        If amcSingleDetail.Save(GetSaveAction(amcSingleDetail.IsNewRecord, New Unique.CAIRS.Common.Actions.TollTicketSingle), True, True) Then
            'The helper values are reloaded from the saved data after each save.
            LoadSingleDetail_SetHelper()
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The detail is saved before the participants. The helper is reloaded so ConferenceDetail
    ''' reflects the saved row.
    ''' </summary>
    Private Function SaveConferenceCall() As Boolean
        If amcConferenceDetail.Save(GetSaveAction(amcConferenceDetail.IsNewRecord, New Unique.CAIRS.Common.Actions.TollTicketConference), True, True) Then
            'The helper values are reloaded from the saved data after each save.
            LoadConferenceDetail_SetHelper()
            ' Master participants are saved before assignments, because assigned rows reference
            ' master participant GUIDs. If the master save fails, the assignments are not saved.
            If Not m_treeConferenceAvailable.SaveData() Then
                Return False
            ElseIf Not m_treeConferenceAssigned.SaveData() Then
                Return False
            End If

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The choice follows the detail AMC's own new-record flag, not the form's, since a ticket's
    ''' detail can be new while its header already exists.
    ''' </summary>
    Private Function GetSaveAction(isNew As Boolean, actionClass As Unique.CoreBase.ActionBase.IActionBasic) As String
        If isNew Then
            Return actionClass.InsertKey
        Else
            Return actionClass.UpdateKey
        End If
    End Function


    Private m_tollTicketMain As TollTicket.Main
    ''' <summary>
    ''' Reading this before LoadDetails_AfterLoad throws, because m_tollTicketMain is still Nothing.
    ''' </summary>
    Public ReadOnly Property TollTicketMain As TollTicket.Main.FieldValueClass
        Get
            Return m_tollTicketMain.Values
        End Get
    End Property
    'Values Types
    Private m_conferenceDetail As ConferenceDetail.FieldValueClass
    Private m_singleDetail As SingleDetail.FieldValueClass
    Public Property ConferenceDetail As ConferenceDetail.FieldValueClass
        Get
            Return m_conferenceDetail
        End Get
        Private Set(value As ConferenceDetail.FieldValueClass)
            m_conferenceDetail = value
        End Set
    End Property
    Public Property SingleDetail As SingleDetail.FieldValueClass
        Get
            Return m_singleDetail
        End Get
        Private Set(value As SingleDetail.FieldValueClass)
            m_singleDetail = value
        End Set
    End Property

    Public Event TollTicketTypeSet(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' The type's data is loaded before listeners are notified, so handlers of TollTicketTypeSet
    ''' can read the detail values. Switching type does not unload the other type's data.
    ''' </summary>
    Private Sub OnTollTicketTypeSet()
        'Load the correct ticket values to the helper based on the ticket type selected
        LoadTypeSpecificData()
        'Announce that the toll ticket tpye has been set to listeners
        RaiseEvent TollTicketTypeSet(Me, EventArgs.Empty)
        'Change the ribbon and the form layout based on what type this is
        UpdateFormLayoutByTollTicketType()
    End Sub

    Public Sub SetAsConferenceType()
        TollTicketMain.TicketType = Unique.DTO.Table.TollTicketMain.Type.ConferenceCall
        OnTollTicketTypeSet()
    End Sub

    Public Sub SetAsSingleType()
        TollTicketMain.TicketType = Unique.DTO.Table.TollTicketMain.Type.SingleCall
        OnTollTicketTypeSet()
    End Sub

#Region " Form Layout Based on Ticket Type "
    Private Sub UpdateFormLayoutByTollTicketType()
        Dim enumTicketType As Unique.DTO.Table.TollTicketMain.Type

        enumTicketType = TollTicketMain.TicketType

        FormLayoutUltraDockManager = Nothing
        ' The layout key is the enum's byte value; a type whose value is 1 gives
        ' "TollTicketType-1". The conversion throws OverflowException for a value above 255.
        FormLayoutConfigKey = "TollTicketType-" & CType(enumTicketType, Byte).ToString

        'Toggle Instructions
        FormLayoutSetDockPaneVisibility(UltraDockManager1, grpInstructions, Unique.DTO.Table.TollTicketMain.Type.Initial = enumTicketType)
        'Toggle Conference Detail Grouup
        FormLayoutSetDockPaneVisibility(UltraDockManager1, grpAssignedParticipants, Unique.DTO.Table.TollTicketMain.Type.ConferenceCall = enumTicketType)
        FormLayoutSetDockPaneVisibility(UltraDockManager1, grpAvailableParticipants, Unique.DTO.Table.TollTicketMain.Type.ConferenceCall = enumTicketType)
        FormLayoutSetDockPaneVisibility(UltraDockManager1, amcConferenceDetail, Unique.DTO.Table.TollTicketMain.Type.ConferenceCall = enumTicketType)

        'Toggle Single Detail Group
        FormLayoutSetDockPaneVisibility(UltraDockManager1, amcSingleDetail, Unique.DTO.Table.TollTicketMain.Type.SingleCall = enumTicketType)

        ' The dock manager is cleared before the key changes and set again only after every pane
        ' has been toggled.
        FormLayoutUltraDockManager = UltraDockManager1

    End Sub
#End Region

#Region " Task Based Work Flow Related Tasks"
    Public Function GetVIPControlNumber() As Boolean
        Return ctlTTControlNumber.GetVIPControlNumber()
    End Function
    Public Event ControlNumberValidated(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' The event is re-raised with the control's own sender, not with this form.
    ''' </summary>
    Private Sub ctlTTControlNumber_ControlNumberValidated(sender As Object, e As EventArgs) Handles ctlTTControlNumber.ControlNumberValidated
        RaiseEvent ControlNumberValidated(sender, e)
    End Sub
#End Region
End Class
