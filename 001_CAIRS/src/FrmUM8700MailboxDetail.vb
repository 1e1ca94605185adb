' Shows one mailbox record and fills three sub-panels (subscriber, distribution list, call
' processor) after the main record loads, each by its own asynchronous select keyed by the mailbox
' GUID. A panel only applies when the mailbox type field matches it; otherwise the panel gets an
' information message in place of data. Pending changes and saves take in only the panels that
' apply, and those saves run after the main record is saved. A password reset request is sent
' asynchronously, and its returned record is kept in the main model state, where the status panel
' text is built from it. The whole class body is compiled only when the XBApp or CAIRS symbol
' equals 1.
#If XBApp = 1 OrElse CAIRS = 1 Then
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.WPF.Element.Form
Imports Unique.Cairs
Imports Unique.CoreBase
Imports Unique.CoreBase.Common
Imports Unique.CoreBase.Controller
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.DTO.Table

#End If


Public Class FrmUM8700MailboxDetail
#If XBApp = 1 OrElse CAIRS = 1 Then
    Sub New()
        ' The mailbox action drives the main record; amcDetails can only be pointed at amcMain
        ' after InitializeComponent has created the control.
        MyBase.New(New Common.Actions.UM8700Mailbox, Nothing, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        'Set base class properties
        Me.amcDetails = Me.amcMain

    End Sub

    ''' <summary>
    ''' The three panel loads are started without waiting, so the base result comes back while the
    ''' panels may still be filling in.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean

        ShowResetStatusIndicator()

        LoadSubscriberAsync()
        LoadDistributionListAsync()
        LoadCallProcessorAsync()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Private Sub ShowResetStatusIndicator()
        Dim modelState = Me.amcMain.ModelState
        ' TryCast gives Nothing when there is no reset entry or it is of another type, and then
        ' the status text is left as it is.
        Dim dtoReset = TryCast(modelState.HashTable(Unique.CAIRS.Common.Actions.UM8700PasswordReset.ClassName), Unique.DTO.Table.UM8700PasswordReset.DTOBasic)
        If dtoReset Is Nothing Then
            Return
        End If

        ' Pending, Resetting and Failed take precedence; a success time is shown only for any
        ' other status with ResetDateandTime set, and with no time the text is not touched.
        ' Example: Failed with details "X" shows "(Failed to reset the mailbox password.
        ' Additional details: X)".
        If dtoReset.PasswordResetLastStatus = Unique.DTO.Table.UM8700PasswordReset.PasswordResetLastStatus.Pending Then
            Me.UpdateStatusPanelText("ResetStatus", $"(Password reset pending.  A confirmation will be emailed to the subscriber when the reset is complete.  Request sent on {dtoReset.RequestDateandTime.ToShortDateString} at {dtoReset.RequestDateandTime.ToShortTimeString})")
        ElseIf dtoReset.PasswordResetLastStatus = Unique.DTO.Table.UM8700PasswordReset.PasswordResetLastStatus.Resetting Then
            Me.UpdateStatusPanelText("ResetStatus", "(Password reset in progress)")
        ElseIf dtoReset.PasswordResetLastStatus = Unique.DTO.Table.UM8700PasswordReset.PasswordResetLastStatus.Failed Then
            Me.UpdateStatusPanelText("ResetStatus", $"(Failed to reset the mailbox password.  Additional details: {dtoReset.AdditionalStatusInformation})")
        ElseIf dtoReset.ResetDateandTime.HasValue Then
            Dim dt As Date = dtoReset.ResetDateandTime.Value

            Me.UpdateStatusPanelText("ResetStatus", ("Password reset successfully on " & dt.ToShortDateString) + " at " & dt.ToShortTimeString)
        End If
    End Sub

#Region "SubscriberSettings"
    Private Sub LoadSubscriberAsync()
        ' For an existing record of another type, the load is skipped and only the message stays.
        ' A new record still loads, so the panel is initialized and linked to the mailbox even
        ' though its type does not match yet.
        If SetNotSubscriberTypeMessage() Then
            If Not Me.IsNewRecord Then
                Return
            End If
        End If

        Dim ms As New Unique.Utilities.ModelState(Unique.CAIRS.Common.Actions.UM8700MailboxSubscriber.Select)
        ' The panel's record is looked up by the mailbox's own GUID, not by a subscriber key.
        ms.HashTable(Unique.CAIRS.Common.StateItems.GUID) = MyBase.GuidFieldValue

        WinController.TransferControlAsync(ms, AddressOf LoadSubscriberAsyncComplete)
    End Sub

    Private Sub LoadSubscriberAsyncComplete(ByVal sender As Object, ByVal e As Unique.Utilities.ModelState)
        ' Callback from TransferControlAsync with the selected model state; row 0 is shown.
        Me.amcSubscriber.Initialize(e, 0, Nothing)

        If Me.amcSubscriber.IsNewRecord Then
            ' A new subscriber row is tied to its mailbox by writing the mailbox GUID into its
            ' foreign key field.
            Me.amcSubscriber.CurrentFieldValue(Unique.CAIRS.Common.Schema.UM8700MailboxSubscriber.Fields.UM8700MailboxGUID.ToString, False, True, False) = MyBase.GuidFieldValue
        End If

        ' The type check is made again after Initialize, so the message is set on the freshly
        ' initialized panel.
        SetNotSubscriberTypeMessage()
    End Sub

    Private Function SetNotSubscriberTypeMessage() As Boolean
        ' Returns True whenever the type is not Subscriber, including when the type cannot be
        ' read.
        If Not Me.IsSubscriberMailbox Then
            Me.amcSubscriber.LoadException = New InformationMessageException("This is not a subscriber mailbox type.  Subscriber settings do no apply.")
            Return True
        End If
        Return False
    End Function

    Private Sub amcSubscriber_FocusChanged(ByVal sender As Object, ByVal e As Unique.Framework.MetaAssoc.Client.FocusChangedEventArgs) Handles amcSubscriber.FocusChanged
        MyBase.OnFocusChanged(sender, e)
    End Sub

    Private Function IsSubscriberMailbox() As Boolean
        Dim mt = Me.GetMailboxType
        If Not mt.HasValue Then
            Return False
        End If
        If mt.Value <> Unique.DTO.Table.UM8700Mailbox.MailboxType._A___Subscriber Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Edits on a panel that does not apply are neither reported as changes nor saved.
    ''' </summary>
    Private Function SubscriberHasChanges() As Boolean
        If Not IsSubscriberMailbox() Then
            Return False
        End If
        Return Me.amcSubscriber.HasChanges
    End Function

    Private Function SaveSubscriber() As Boolean
        ' Having nothing to save counts as success, so SaveDetails_AfterSave goes on to the next
        ' panel.
        If Not SubscriberHasChanges() Then
            Return True
        End If

        Return Me.amcSubscriber.Save(Unique.CAIRS.Common.Actions.UM8700MailboxSubscriber.Update, True, True)
    End Function
#End Region

#Region "CallProcessorSettings"
    Private Sub LoadCallProcessorAsync()
        ' Same load rule as the subscriber panel: skip for an existing record of another type,
        ' still load for a new record.
        If SetNotCallProcessorTypeMessage() Then
            If Not Me.IsNewRecord Then
                Return
            End If
        End If

        Dim ms As New Unique.Utilities.ModelState(Unique.CAIRS.Common.Actions.UM8700MailboxCallProcessor.Select)
        ms.HashTable(Unique.CAIRS.Common.StateItems.GUID) = MyBase.GuidFieldValue

        WinController.TransferControlAsync(ms, AddressOf LoadCallProcessorAsyncComplete)
    End Sub

    Private Sub LoadCallProcessorAsyncComplete(ByVal sender As Object, ByVal e As Unique.Utilities.ModelState)
        ' Fills the call processor panel from the select result and links a new row to the mailbox
        ' GUID.
        Me.amcCallProcessor.Initialize(e, 0, Nothing)

        If Me.amcCallProcessor.IsNewRecord Then
            Me.amcCallProcessor.CurrentFieldValue(Unique.CAIRS.Common.Schema.UM8700MailboxCallProcessor.Fields.UM8700MailboxGUID.ToString, False, True, False) = MyBase.GuidFieldValue
        End If

        ' Reapplies the message on the initialized panel when the type is not Call Processor.
        SetNotCallProcessorTypeMessage()
    End Sub

    Private Function SetNotCallProcessorTypeMessage() As Boolean
        If Not Me.IsCallProcessorMailbox Then
            Me.amcCallProcessor.LoadException = New InformationMessageException("This is not a Call Processor mailbox type.  Call Processor settings do no apply.")
            Return True
        End If

        Return False
    End Function

    Private Sub amcCallProcessor_FocusChanged(ByVal sender As Object, ByVal e As Unique.Framework.MetaAssoc.Client.FocusChangedEventArgs) Handles amcCallProcessor.FocusChanged
        MyBase.OnFocusChanged(sender, e)
    End Sub

    Private Function IsCallProcessorMailbox() As Boolean
        Dim mt = Me.GetMailboxType
        If Not mt.HasValue Then
            Return False
        End If
        If mt.Value <> Unique.DTO.Table.UM8700Mailbox.MailboxType._3___Call_Processor Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' False for any other mailbox type, whatever was edited on this panel.
    ''' </summary>
    Private Function CallProcessorHasChanges() As Boolean
        If Not IsCallProcessorMailbox() Then
            Return False
        End If
        Return Me.amcCallProcessor.HasChanges
    End Function

    Private Function SaveCallProcessor() As Boolean
        ' No changes means success, so the save chain is not stopped here.
        If Not CallProcessorHasChanges() Then
            Return True
        End If

        Return Me.amcCallProcessor.Save(Unique.CAIRS.Common.Actions.UM8700MailboxCallProcessor.Update, True, True)
    End Function
#End Region

#Region "DistributionListSettings"
    Private Sub LoadDistributionListAsync()
        ' Same load rule as the other panels, for the distribution list type.
        If SetNotDistributionListTypeMessage() Then
            If Not Me.IsNewRecord Then
                Return
            End If
        End If

        Dim ms As New Unique.Utilities.ModelState(Unique.CAIRS.Common.Actions.UM8700MailboxDistributionList.Select)
        ms.HashTable(Unique.CAIRS.Common.StateItems.GUID) = MyBase.GuidFieldValue

        WinController.TransferControlAsync(ms, AddressOf LoadDistributionListAsyncComplete)
    End Sub

    Private Sub LoadDistributionListAsyncComplete(ByVal sender As Object, ByVal e As Unique.Utilities.ModelState)
        ' Fills the distribution list panel and links a new row to the mailbox GUID.
        Me.amcDistributionList.Initialize(e, 0, Nothing)

        If Me.amcDistributionList.IsNewRecord Then
            Me.amcDistributionList.CurrentFieldValue(Unique.CAIRS.Common.Schema.UM8700MailboxDistributionList.Fields.UM8700MailboxGUID.ToString, False, True, False) = MyBase.GuidFieldValue
        End If

        SetNotDistributionListTypeMessage()
    End Sub

    Private Function SetNotDistributionListTypeMessage() As Boolean
        If Not Me.IsDistributionListMailbox Then
            Me.amcDistributionList.LoadException = New InformationMessageException("This is not a Distribution List mailbox type.  Distribution List settings do no apply.")
            Return True
        End If
        Return False
    End Function

    Private Sub amcDistributionList_FocusChanged(ByVal sender As Object, ByVal e As Unique.Framework.MetaAssoc.Client.FocusChangedEventArgs) Handles amcDistributionList.FocusChanged
        MyBase.OnFocusChanged(sender, e)
    End Sub

    Private Function IsDistributionListMailbox() As Boolean
        Dim mt = Me.GetMailboxType
        If Not mt.HasValue Then
            Return False
        End If
        If mt.Value <> Unique.DTO.Table.UM8700Mailbox.MailboxType._D___Distribution_List Then
            Return False
        End If
        Return True
    End Function

    Private Function DistributionListHasChanges() As Boolean
        ' Changes here count only while the mailbox type is Distribution List.
        If Not IsDistributionListMailbox() Then
            Return False
        End If
        Return Me.amcDistributionList.HasChanges
    End Function

    Private Function SaveDistributionList() As Boolean
        ' No changes means success, so the save chain continues.
        If Not DistributionListHasChanges() Then
            Return True
        End If

        Return Me.amcDistributionList.Save(Unique.CAIRS.Common.Actions.UM8700MailboxDistributionList.Update, True, True)
    End Function
#End Region

    ''' <summary>
    ''' Reads the type from the main record and converts it with TryByte; a value that is not a
    ''' byte, or any exception, gives Nothing, which every caller treats as matching none of the
    ''' three types.
    ''' </summary>
    Private Function GetMailboxType() As Nullable(Of Unique.DTO.Table.UM8700Mailbox.MailboxType)
        Try
            Dim ov = Me.amcMain.CurrentFieldValue(Unique.CAIRS.Common.Schema.UM8700Mailbox.Fields.Mailbox_Type.ToString, True, False, False)
            Dim iv = Unique.Utilities.ConvHelper.TryByte(ov)
            If Not iv.HasValue Then
                Return Nothing
            End If
            ' A byte outside the named members still converts, and then matches none of the three
            ' type checks.
            Dim enumValue As Unique.DTO.Table.UM8700Mailbox.MailboxType = iv.Value
            Return enumValue
        Catch ex As Exception

        End Try

        Return Nothing
    End Function

    Private Sub amcMain_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcMain.GridAfterCellUpdate
        ' Editing the type in the grid re-runs the three checks, so panels that no longer apply
        ' show their message straight away.
        If e.Cell.Column.Key = Unique.CAIRS.Common.Schema.UM8700Mailbox.Fields.Mailbox_Type.ToString Then
            SetNotSubscriberTypeMessage()
            SetNotDistributionListTypeMessage()
            SetNotCallProcessorTypeMessage()
        End If
    End Sub

    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            ' True as soon as any applicable panel has changes; only when none do is the base
            ' form's own answer used.
            If SubscriberHasChanges() Then
                Return True
            End If

            If CallProcessorHasChanges() Then
                Return True
            End If

            If DistributionListHasChanges() Then
                Return True
            End If

            Return MyBase.HasChanges()
        End Get
    End Property

    ''' <summary>
    ''' Runs after the main record is saved. Panels are saved in the order subscriber, distribution
    ''' list, call processor, and the first failure returns False and skips later panels and the
    ''' base step.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Not SaveSubscriber() Then
            Return False
        End If

        If Not SaveDistributionList() Then
            Return False
        End If

        If Not SaveCallProcessor() Then
            Return False
        End If

        Return MyBase.SaveDetails_AfterSave()
    End Function

    Friend Sub ResetMailboxPassword()
        ' Resets are refused unless the mailbox type reads as Subscriber.
        If Not Me.IsSubscriberMailbox Then
            DisplayMessage.Show("This mailbox is not a subscriber mailbox type.  Passwords may only be reset for subscriber mailboxes.")

            Return
        End If

        Dim newPwd As New FrmCreatePassword
        Main.PositionToMainForm(newPwd)
        ' Only the encrypted result from the dialog is sent, together with the mailbox GUID, as a
        ' password reset insert.
        Dim result = newPwd.ShowGetNewPassword(True, True)
        If result.Cancelled Then
            Return
        End If

        Dim ms As New Unique.Utilities.ModelState(Unique.CAIRS.Common.Actions.UM8700PasswordReset.Insert)
        ms.HashTable(Unique.CAIRS.Common.StateItems.GUID) = MyBase.GuidFieldValue
        ms.HashTable(Unique.CAIRS.Common.StateItems.Password) = result.EncResult

        WinController.TransferControlAsync(ms, AddressOf ResetMailboxPasswordComplete)
    End Sub

    Private Sub ResetMailboxPasswordComplete(ByVal sender As Object, ByVal e As Unique.Utilities.ModelState)
        ' On failure the error is shown and the stored reset status and panel text are left
        ' unchanged.
        If e.Exception IsNot Nothing Then
            DisplayMessage.ShowErrorForm(Me, e.Exception, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")

            Return
        End If

        ' The returned reset record replaces the entry that ShowResetStatusIndicator reads from
        ' the main model state. If the result holds no such record, Nothing is stored and the
        ' indicator returns without changing the text.
        Dim dto = TryCast(e.HashTable(Unique.CAIRS.Common.Actions.UM8700PasswordReset.ClassName), Unique.DTO.Table.UM8700PasswordReset.DTOBasic)
        Dim modelState = Me.amcMain.ModelState
        modelState.HashTable(Unique.CAIRS.Common.Actions.UM8700PasswordReset.ClassName) = dto

        ShowResetStatusIndicator()
    End Sub
#End If

End Class
