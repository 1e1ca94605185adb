Imports System.Net.Mail

''' <summary>
''' Sends work order notifications through the base SendEmail. Every method builds its message from
''' a template first, and a Nothing template means that notification is not sent.
''' </summary>
Public Class EmailWorkOrder
    Inherits Unique.CAIRS.DAO.EmailBase


    ''' <summary>
    ''' Email sent when new work order has been created
    ''' </summary>
    ''' <param name="emailDto"></param>
    ''' <remarks></remarks>
    Public Sub NewWorkOrderEmail(emailDto As EmailDto.WorkOrder, userGuids As List(Of Guid))
        'for users, but only if there are valid users
        If userGuids IsNot Nothing AndAlso userGuids.Count > 0 Then
            ' Called only with a non-empty list. Subscriber mail below goes out either way.
            SendUserEmails(emailDto, userGuids)
        End If

        'for subscribers
        SendSubscriberEmails(emailDto)

    End Sub

    ''' <summary>
    ''' Addresses are deduplicated by exact text through List.Contains, which compares
    ''' case-sensitively. The same address with different casing is added twice.
    ''' </summary>
    Private Sub SendUserEmails(dto As EmailDto.WorkOrder, userGuids As List(Of Guid))
        Dim msg As MailMessage = EmailDto.EmailTemplates.NewWorkOrderToUser(dto)
        If msg Is Nothing Then Exit Sub 'no template set up for this situation

        'prevent from unlikely case where user winds up with two accounts but could be assigned to work orders for each one.
        Dim listEmails As New List(Of String)


        'DTO's don't know about company.  We also only want to send to this company's users
        For Each uGuid As Guid In userGuids
            Dim user As EmailDto.User = New EmailDto.User(uGuid)
            If user.CanSendEmail And user.CanSendOrderEmail Then
                If Not String.IsNullOrEmpty(user.DTO.EmailAddress) AndAlso (Not listEmails.Contains(user.DTO.EmailAddress)) Then
                    msg.To.Add(user.DTO.EmailAddress)
                    listEmails.Add(user.DTO.EmailAddress)
                End If
            End If

        Next


        SendEmail(msg)
    End Sub

    Private Sub SendSubscriberEmails(dtoWorkOrder As EmailDto.WorkOrder)
        ' Only work orders with a subscriber get subscriber mail.
        If dtoWorkOrder.id.SubscriberGUID.HasValue = False Then Exit Sub

        'DTO's don't know about company.  We also only want to send to this company's users
        Dim subscriber As New EmailDto.Subscriber(dtoWorkOrder.id.SubscriberGUID.Value)

        ' The checks run in this order: the subscriber record exists, then the address is valid,
        ' then email is enabled. The template is built only after all three pass.
        If subscriber.DTO IsNot Nothing Then
            If subscriber.EmailAddressIsValid Then
                If EmailManager.Setting.EnableEmail Then

                    Dim msg As MailMessage = EmailDto.EmailTemplates.ApprovedWorkOrderToSubscriber(dtoWorkOrder, subscriber)
                    If msg Is Nothing Then Exit Sub 'no template set up for this situation

                    msg.To.Add(subscriber.DTO.EmailAddress)
                    SendEmail(msg)
                    ' Runs after sending, so the work order note records the message that went
                    ' out.
                    UpdateWorkNote(dtoWorkOrder.id.GUID, msg)
                End If


            End If
        End If
    End Sub
    ''' <summary>
    ''' Function to send email to tco's
    ''' </summary>
    ''' <param name="emailInfo"></param>
    ''' <remarks></remarks>
    Public Sub SendEmailToTcos(emailInfo As SP.Email.EmailInfo)

        If EmailManager.Setting.EnableEmail Then
            Dim fileAttachment As EmailSend.EmailAttachmentHelper
            ' The template is built before attachments and recipients are added, so a missing
            ' template exits before any attachment is created.
            Dim msg As MailMessage = EmailDto.EmailTemplates.PendingRequestsEmailForTcos(emailInfo)
            If msg Is Nothing Then Exit Sub 'no template set up for this situation

            For Each fileItem As Unique.[Lib].Model.Display.FileAttachment In emailInfo.PackageFileAttachments
                fileAttachment = New EmailSend.EmailAttachmentHelper(fileItem.FileBinary, fileItem.File_Name)

                If IsNothing(fileAttachment) Then
                    Continue For
                End If

                msg.Attachments.Add(fileAttachment.CreateAttachment)
            Next



            For Each tco As Unique.DTO.Table.UserMain.DTOBasic In emailInfo.TcoUsers

                ' Only empty addresses are skipped. Repeated TCO addresses are not deduplicated
                ' here.
                If String.IsNullOrEmpty(tco.EmailAddress) Then
                    Continue For
                End If

                msg.To.Add(tco.EmailAddress)

            Next


            SendEmail(msg)

        End If

    End Sub

    ''' <summary>
    ''' Carries the package attachments, but unlike approved and status-update mail it writes no
    ''' work note.
    ''' </summary>
    Public Sub SendRejectedEmailToSubscriber(emailInfo As SP.Email.EmailInfo, approval_status As Common.Schema.WorkProjectRMApproval.ApprovalStatus)

        'DTO's don't know about company.  We also only want to send to this company's users
        If emailInfo.Package.SubscriberGUID.HasValue = False Then Exit Sub


        Dim subscriber As New EmailDto.Subscriber(emailInfo.Package.SubscriberGUID.Value)

        If subscriber.DTO IsNot Nothing Then
            If subscriber.EmailAddressIsValid Then
                If EmailManager.Setting.EnableEmail Then

                    Dim msg As MailMessage = EmailDto.EmailTemplates.RejectedWorkOrderToSubscriber(emailInfo, subscriber, approval_status)
                    Dim fileAttachment As EmailSend.EmailAttachmentHelper
                    If msg Is Nothing Then Exit Sub 'no template set up for this situation

                    msg.To.Add(subscriber.DTO.EmailAddress)


                    For Each fileItem As Unique.[Lib].Model.Display.FileAttachment In emailInfo.PackageFileAttachments
                        fileAttachment = New EmailSend.EmailAttachmentHelper(fileItem.FileBinary, fileItem.File_Name)

                        If IsNothing(fileAttachment) Then
                            Continue For
                        Else
                            msg.Attachments.Add(fileAttachment.CreateAttachment)
                        End If

                    Next

                    SendEmail(msg)
                End If


            End If
        End If

    End Sub
    ''' <summary>
    ''' Sends the subscriber a message when the work order status is updated.
    ''' </summary>
    ''' <param name="workOrderGuid">GUID of the work order that is being updated</param>
    ''' <param name="newStatus">New status byte code. Status are defined by Unique.CAIRS.Common.Schema.WorkOrderMain.CurrentStatus</param>
    ''' <remarks></remarks>
    Public Sub SendSubscriberWorkOrderStatusUpdate(ByVal workOrderGuid As Guid, ByVal newStatus As Integer)
        Dim dto As New EmailDto.WorkOrder(workOrderGuid)
        ' Compares against the stored status, so this must be called before the new status is
        ' saved, or it exits here and nothing is sent.
        If dto.id.CurrentStatus = newStatus Then Exit Sub

        ' An integer outside the enum converts to its digits as text and matches no case below,
        ' leaving the note empty.
        Dim newStatusString As String = CType(newStatus, Global.Unique.DTO.Table.WorkOrderMain.CurrentStatus).ToString
        Dim noteEntryTxt As String = ""
        Select Case newStatusString

            Case Global.Unique.DTO.Table.WorkOrderMain.CurrentStatus.Cancelled.ToString
                noteEntryTxt = dto.GetWorkOrderActivityNote("cancelled")

            Case Global.Unique.DTO.Table.WorkOrderMain.CurrentStatus.OnHold.ToString
                noteEntryTxt = dto.GetWorkOrderActivityNote("hold")

        End Select

        ' These checks run after the Select and override its note. Open coming from Hold uses the
        ' "removed" activity note.
        If newStatus = Global.Unique.DTO.Table.WorkOrderMain.CurrentStatus.Open And dto.id.CurrentStatus = Global.Unique.DTO.Table.WorkOrderMain.CurrentStatus.OnHold Then
            noteEntryTxt = dto.GetWorkOrderActivityNote("removed")
        End If
        If newStatus = Global.Unique.DTO.Table.WorkOrderMain.CurrentStatus.Open And dto.id.CurrentStatus = Global.Unique.DTO.Table.WorkOrderMain.CurrentStatus.Cancelled Then
            noteEntryTxt = "The work order has been reopened"
        End If
        ' Checked last, so Complete always gets this text whatever the previous status was.
        If newStatus = Global.Unique.DTO.Table.WorkOrderMain.CurrentStatus.Complete Then
            noteEntryTxt = "The work order has been closed"
        End If


        If EmailManager.Setting.EnableEmail Then
            If dto.id.SubscriberGUID.HasValue Then
                Dim subscriber As New EmailDto.Subscriber(dto.id.SubscriberGUID.Value)
                If subscriber.EmailAddressIsValid Then
                    Dim msg As MailMessage = EmailDto.EmailTemplates.SubscriberWorkOrderStatusUpdate(dto, newStatusString, noteEntryTxt, subscriber)
                    If msg Is Nothing Then Exit Sub

                    msg.To.Add(subscriber.DTO.EmailAddress)
                    SendEmail(msg)
                    UpdateWorkNote(dto.id.GUID, msg)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' userGuid arrives as text. Empty or Nothing means the work order has no assigned user, while
    ''' other text that is not a GUID makes New Guid throw.
    ''' </summary>
    Public Sub SendUserEmailWorkOrderAssignedToAUser(workOrderGuid As Guid, workCenterName As String, workOrderStatus As String, userGuid As String, attentionMessage As String)
        'This check it for all of the old work orders
        If String.IsNullOrEmpty(userGuid) Then
            Exit Sub
        End If

        Dim user As EmailDto.User = New EmailDto.User(New Guid(userGuid))

        If user IsNot Nothing Then
            If user.CanSendEmail AndAlso user.CanSendOrderEmail AndAlso user.EmailAddressIsValid Then

                'It it assumed that if you spend time to configure someone's e-mail address you would like to know when work orders are assigned to them.
                Dim dtoWorkOrder As New EmailDto.WorkOrder(workOrderGuid)
                Dim emailMessage As MailMessage = EmailDto.EmailTemplates.WorkOrderAssignedToAUserNotification(dtoWorkOrder, attentionMessage, user)

                If emailMessage Is Nothing Then Exit Sub 'no template set up for this situation

                emailMessage.To.Add(user.DTO.EmailAddress)

                SendEmail(emailMessage)
            End If
        End If
    End Sub

    ''' <summary>
    ''' userGuids must not be Nothing, because For Each would throw. Unlike NewWorkOrderEmail, this
    ''' method has no guard for that.
    ''' </summary>
    Public Sub SendUserEmailToUserOnWorkCenterChange(workOrder As EmailDto.WorkOrder, userGuids As List(Of Guid))
        Dim msg As MailMessage = EmailDto.EmailTemplates.WorkCenterChangeUserNotification(workOrder)
        If msg Is Nothing Then Exit Sub 'no template set up for this situation

        'prevent from unlikely case where user winds up with two accounts but could be assigned to work orders for each one.
        Dim listEmails As New List(Of String)

        'DTO's don't know about company.  We also only want to send to this company's users
        For Each uGuid As Guid In userGuids
            Dim user As EmailDto.User = New EmailDto.User(uGuid)
            If user.CanSendEmail And user.CanSendOrderEmail Then
                ' A valid-address check is used here, where SendUserEmails only requires a
                ' non-empty address.
                If user.EmailAddressIsValid AndAlso (Not listEmails.Contains(user.DTO.EmailAddress)) Then
                    msg.To.Add(user.DTO.EmailAddress)
                    listEmails.Add(user.DTO.EmailAddress)
                End If
            End If
        Next

        SendEmail(msg)
    End Sub

    Public Sub NewRegistrationEmail()

    End Sub
    Public Sub NewRegistrationPendingAuthorizationEmail()

    End Sub

    Public Sub NewRegistrationAuthorizedEmail()

    End Sub

    Public Sub NewPortalRegistrationAuthorizedEmail(ByVal model As Unique.Utilities.ModelState, Optional subscriberGuids As HashSet(Of Guid) = Nothing, Optional subscriberGuid As Guid = Nothing)

        If EmailManager.Setting.EnableEmail Then
            ' A passed set takes precedence and subscriberGuid is ignored. With neither argument,
            ' the set holds Guid.Empty.
            If subscriberGuids Is Nothing Then
                subscriberGuids = New HashSet(Of Guid)

                subscriberGuids.Add(subscriberGuid)

            End If
            Dim portalUsers As List(Of SP.Email.PortalUserInfo) = SP.Email.EmailInfo.GetPortalUsersInfo(subscriberGuids)

            For Each portalUser As SP.Email.PortalUserInfo In portalUsers
                If portalUser.Authorized Then
                    If EmailDto.Subscriber.EmailAddressIsValid(portalUser.Email_Address) Then
                        Dim msg As MailMessage = EmailDto.EmailTemplates.NewPortalUserAuthorizedEmail(portalUser)
                        ' Exit Sub stops the whole loop, so later portal users get nothing if the
                        ' template is missing.
                        If msg Is Nothing Then Exit Sub 'no template set up for this situation
                        msg.To.Add(portalUser.Email_Address)
                        SendEmail(msg)
                    Else
                        ' An authorized user with a bad address does not fail the call. Instead it
                        ' adds a warning for the caller, while unauthorized users are skipped
                        ' without one.
                        Common.Helpers.Utility.ModelHelper.AddWarningToModelState(model, GetEmailWarningMessage(portalUser))

                    End If
                End If

            Next

        End If

    End Sub
    ''' <summary>
    ''' The message differs for an empty address and an invalid one, and the invalid address is
    ''' quoted back.
    ''' </summary>
    Private Function GetEmailWarningMessage(portalUser As SP.Email.PortalUserInfo) As String
        If String.IsNullOrEmpty(portalUser.Email_Address) Then
            Return $"{portalUser.First_Name} {portalUser.Last_Name} has no email associated to their account and will not receive notifications."
        Else
            Return $"{portalUser.First_Name} {portalUser.Last_Name}'s associated email: {portalUser.Email_Address} is not a valid, so they will not receive notifications."
        End If
    End Function


    Public Sub LostPasswordEmail()

    End Sub

End Class
