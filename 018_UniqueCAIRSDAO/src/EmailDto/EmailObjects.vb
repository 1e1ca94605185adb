' Builds notification emails for work orders, subscribers and portal users, and records email
' traffic as notes attached to work orders. User and Subscriber each wrap a GUID and load their
' database record the first time it is read; the template builders then read names and addresses
' from that record. Each EmailTemplates builder fetches a stored template by its exact name and
' returns Nothing when that template is disabled. Otherwise it fills a new MailMessage by
' substituting underscore-delimited tokens in both subject and body through Replace. WorkNote
' writes an inbound or outbound email as a note linked to a work order GUID, and logs rather than
' throws when the insert fails.
Imports Unique.Utilities
Imports Unique.CAIRS.Core.Business
Imports Unique.CoreBase.Root

Namespace EmailDto

    ''' <summary>
    ''' Holds only a GUID until DTO is first read, so constructing one costs no database access.
    ''' </summary>
    Public Class User

        Private _userGuid As Guid
        ''' <summary>
        ''' Cache for the loaded record; it stays Nothing until the DTO property first runs.
        ''' </summary>
        Private _user As DTO.Table.UserLookup.DTOBasic

        Public Sub New(userGuid As Guid)
            _userGuid = userGuid
        End Sub

        ''' <summary>
        ''' Returns False at once when no organization is given. Otherwise it adds organization and
        ''' user equality criteria to one search group and reports whether TryLoadFirst found a
        ''' matching association row; the loaded row is discarded.
        ''' </summary>
        Public Shared Function HasOrganization(userGuid As Guid, organizationGuid As Guid?) As Boolean
            If Not organizationGuid.HasValue Then Return False
            Dim uoa As Unique.DTO.Table.UserOrgAssociation.DTOBasic = Nothing
            Dim queryInfo As CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo = CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
            queryInfo.SearchGroup.AddItemToSearch(New Utilities.Search.Item("OrgGUID", "=", organizationGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            queryInfo.SearchGroup.AddItemToSearch(New Utilities.Search.Item("UserGUID", "=", userGuid, DbType.Guid, "", Utilities.Search.SimpleSqlFunctionType.None))
            ' The Using block disposes the load command even though the Return leaves from inside
            ' it.
            Using dcm As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByCriteria(Of DTO.Table.UserOrgAssociation.DTOBasic)(queryInfo)
                Return dcm.TryLoadFirst(uoa)
            End Using
        End Function
        ''' <summary>
        ''' The first read loads the record by GUID, and later reads return the cached object. If
        ''' the load yields Nothing, the cache stays empty and the next read queries again.
        ''' </summary>
        Public ReadOnly Property DTO As DTO.Table.UserLookup.DTOBasic
            Get
                If _user Is Nothing Then
                    Using dcmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.UserLookup.DTOBasic)

                        _user = dcmd.ForceLoadDataByGuid(_userGuid)

                    End Using
                End If
                Return _user
            End Get
        End Property
        Public ReadOnly Property EmailAddressIsValid As Boolean
            Get
                ' The null/empty check runs first so the validator never receives an empty string,
                ' and AndAlso skips validation in that case. Reading Me.DTO here can trigger the
                ' database load.
                Return Not String.IsNullOrEmpty(Me.DTO.EmailAddress) AndAlso StringManip.ValidateEmailAddress(Me.DTO.EmailAddress)
            End Get
        End Property

        Public ReadOnly Property UserSettings As List(Of DTO.Table.UserSettings.DTOBasic)
            Get
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property CanSendOrderEmail As Boolean
            Get
                Return True
            End Get

        End Property
        Public ReadOnly Property CanSendTroubleEmail As Boolean
            Get
                Return True
            End Get

        End Property
        Public ReadOnly Property CanSendWorkCenterEmail As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property CanSendEmail As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Same lazy-load pattern as User, but over the subscriber table, and with a static address
    ''' check that needs no record.
    ''' </summary>
    Public Class Subscriber

        Private _subGuid As Guid
        Private _subscriber As DTO.Table.SubscriberMain.DTOBasic

        Public Sub New(subscriberGuid As Guid)
            _subGuid = subscriberGuid
        End Sub

        Public ReadOnly Property DTO As DTO.Table.SubscriberMain.DTOBasic
            Get
                ' The record is loaded once per instance. Template builders that read FirstName
                ' and LastName share this cached copy.
                If _subscriber Is Nothing Then
                    Using dcmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of DTO.Table.SubscriberMain.DTOBasic)

                        _subscriber = dcmd.ForceLoadDataByGuid(_subGuid)

                    End Using
                End If
                Return _subscriber
            End Get
        End Property
        Public ReadOnly Property EmailAddressIsValid As Boolean
            Get
                Return Not String.IsNullOrEmpty(Me.DTO.EmailAddress) AndAlso StringManip.ValidateEmailAddress(Me.DTO.EmailAddress)
            End Get
        End Property
        ''' <summary>
        ''' Shared overload for validating an arbitrary address, such as one typed in, without
        ''' constructing a Subscriber or touching the database.
        ''' </summary>
        Public Shared ReadOnly Property EmailAddressIsValid(emailAddress As String) As Boolean
            Get
                Return Not String.IsNullOrEmpty(emailAddress) AndAlso StringManip.ValidateEmailAddress(emailAddress)
            End Get
        End Property
    End Class

    Public Class WorkNote

        Private _workNote As DTO.Table.Note.DTOBasic

        Public Sub New()
        End Sub
        ''' <summary>
        ''' Stores an inbound email as a note. With emailFrom "a@b" and emailBody "Hi", NoteText
        ''' becomes "From: a@b", a blank line, then "Hi". Any exception, including a failed insert,
        ''' is caught and written to the event log at Information level, so callers cannot tell that
        ''' the note was not saved.
        ''' </summary>
        Public Shared Sub AddWorkNote(workOrderGuid As Guid, emailSubject As String, emailBody As String, emailFrom As String)
            Try

                Dim workNote As New DTO.Table.Note.DTOBasic
                workNote.Subject = emailSubject
                workNote.NoteText = "From: " & emailFrom & vbCrLf & vbCrLf
                workNote.NoteText &= emailBody
                ' A new GUID per call means the same email processed twice produces two separate
                ' notes.
                workNote.GUID = Guid.NewGuid()
                workNote.RelatedRecordGUID = workOrderGuid
                workNote.NoteDate = Date.Now
                ' The fixed author name marks notes that came from inbound email, in contrast to
                ' the "System" author used for sent mail.
                workNote.AuthorName = "Email"

                Using dcmd As New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.Note.DTOBasic)()
                    dcmd.Insert(workNote)
                End Using

            Catch ex As Exception

                Common.EventLogWriter.WriteToEventLog("Work Order Note logging failed to write to database.  Here is the database error: " & ex.ToString(), Diagnostics.EventLogEntryType.Information)
            End Try

        End Sub

        ''' <summary>
        ''' Stores an outbound message as a note. The text lists the To addresses joined with
        ''' commas, then an optional From line. With display name "Desk" and address "d@x", that
        ''' line reads "From: Desk(d@x)". A time stamp, a blank line and the message body follow.
        ''' </summary>
        Public Shared Sub AddWorkNote(workOrderGuid As Guid, mailMessage As Net.Mail.MailMessage)
            Try

                Dim workNote As New DTO.Table.Note.DTOBasic
                workNote.Subject = "Email to Subscriber: " & mailMessage.Subject
                workNote.NoteText = "Email was sent:" & vbCrLf & "To: " & Framework.Email.Util.MailHelper.JoinAddressCollection(mailMessage.To, ",") & vbCrLf
                If mailMessage.From IsNot Nothing Then
                    workNote.NoteText &= "From: "
                    If Not String.IsNullOrEmpty(mailMessage.From.DisplayName) Then workNote.NoteText &= mailMessage.From.DisplayName
                    ' The line break after the From line is added only together with the address.
                    If Not String.IsNullOrEmpty(mailMessage.From.Address) Then workNote.NoteText &= "(" & mailMessage.From.Address & ")" & vbCrLf
                End If
                workNote.NoteText &= "At: " & Date.Now
                workNote.NoteText &= vbCrLf & vbCrLf
                workNote.NoteText &= mailMessage.Body
                workNote.GUID = Guid.NewGuid()
                workNote.RelatedRecordGUID = workOrderGuid
                workNote.NoteDate = Date.Now
                workNote.AuthorName = "System"

                ' Inserts through the shared CommonTableQuery call rather than a disposable
                ' command object; failures fall into the same event-log handler.
                CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery(Of DTO.Table.Note.DTOBasic).Insert(workNote)

            Catch ex As Exception

                Common.EventLogWriter.WriteToEventLog("Work Order Note logging failed to write to database.  Here is the database error: " & ex.ToString(), Diagnostics.EventLogEntryType.Information)
            End Try

        End Sub
    End Class

    ''' <summary>
    ''' Each builder looks up one named template, returns Nothing if it is disabled, and otherwise
    ''' returns a filled message without recipients. Callers must check for Nothing and add
    ''' addresses themselves.
    ''' </summary>
    Public Class EmailTemplates


        ''' <summary>
        ''' Tokens are replaced from work order fields. A token absent from the template is simply
        ''' not found, and a token with no matching Replace call stays literal in the output.
        ''' </summary>
        Public Shared Function NewWorkOrderToUser(workOrder As WorkOrder) As Net.Mail.MailMessage

            Dim template As Common.DAOEMailTemplate.EmailTemplate = Common.Helpers.DAOCore.Repair.Settings.UpdateEmailTemplates.EmailTemplate.GetEmailTemplate("New Work Order Email Notification to User")
            If (Not template.DTO.Enabled) Then
                Return Nothing
            End If
            Dim mailMessage = New Net.Mail.MailMessage()
            ' FormatSubject runs before the token substitutions, and Replace then rewrites the
            ' subject as well as the body, so tokens in the template subject are filled too.
            mailMessage.Subject = EmailBase.FormatSubject(template.DTO.Subject, workOrder)
            mailMessage.Body = template.DTO.Body
            Replace(mailMessage, "_AppUrl_", EmailBase.GetWorkOrderAppUrl(workOrder))
            Replace(mailMessage, "_OpenDate_", workOrder.id.OpenDate.ToString())
            Replace(mailMessage, "_OrderNumber_", workOrder.id.OrderNumber)
            Replace(mailMessage, "_OrderStatus_", workOrder.Status)
            Replace(mailMessage, "_WorkCenterName_", workOrder.WorkCenterName)

            Return mailMessage
        End Function

        ''' <summary>
        ''' Fills the same token set as NewWorkOrderToUser but from a different stored template.
        ''' </summary>
        Public Shared Function WorkCenterChangeUserNotification(workOrder As WorkOrder) As Net.Mail.MailMessage

            Dim template As Common.DAOEMailTemplate.EmailTemplate = Common.Helpers.DAOCore.Repair.Settings.UpdateEmailTemplates.EmailTemplate.GetEmailTemplate("Work Center Notification To Users")
            If (Not template.DTO.Enabled) Then
                Return Nothing
            End If
            Dim mailMessage = New Net.Mail.MailMessage()
            mailMessage.Subject = EmailBase.FormatSubject(template.DTO.Subject, workOrder)
            mailMessage.Body = template.DTO.Body
            Replace(mailMessage, "_AppUrl_", EmailBase.GetWorkOrderAppUrl(workOrder))
            Replace(mailMessage, "_OpenDate_", workOrder.id.OpenDate.ToString())
            Replace(mailMessage, "_OrderNumber_", workOrder.id.OrderNumber)
            Replace(mailMessage, "_OrderStatus_", workOrder.Status)
            Replace(mailMessage, "_WorkCenterName_", workOrder.WorkCenterName)

            Return mailMessage
        End Function

        ''' <summary>
        ''' The status argument, not workOrder.Status, fills _OrderStatus_, so the caller controls
        ''' which status text the subscriber sees. Reading subscriber.DTO may load the subscriber
        ''' record.
        ''' </summary>
        Public Shared Function SubscriberWorkOrderStatusUpdate(workOrder As WorkOrder, status As String, reason As String, subscriber As Subscriber) As Net.Mail.MailMessage

            'Subscriber work order status (open, assigned, closed, cancelled)
            Dim template As Common.DAOEMailTemplate.EmailTemplate = Common.Helpers.DAOCore.Repair.Settings.UpdateEmailTemplates.EmailTemplate.GetEmailTemplate("Subscriber Work Order Status Update (Open, close, etc)")
            If (Not template.DTO.Enabled) Then
                Return Nothing
            End If
            Dim mailMessage = New Net.Mail.MailMessage()

            mailMessage.Subject = EmailBase.FormatSubject(template.DTO.Subject, workOrder)
            mailMessage.Body = template.DTO.Body

            Replace(mailMessage, "_SubscriberFirstName_", subscriber.DTO.FirstName)
            Replace(mailMessage, "_SubscriberLastName_", subscriber.DTO.LastName)
            Replace(mailMessage, "_WebUrl_", EmailBase.GetWorkOrderWebUrl(workOrder))
            Replace(mailMessage, "_OpenDate_", workOrder.id.OpenDate.ToString())
            Replace(mailMessage, "_OrderNumber_", workOrder.id.OrderNumber)
            Replace(mailMessage, "_OrderStatus_", status)
            Replace(mailMessage, "_WorkCenterName_", workOrder.WorkCenterName)
            Dim reasonField As String
            ' For a blank reason, the token is replaced with the reason value itself. A Nothing
            ' replacement is treated by String.Replace as empty, so the token is removed and no
            ' reason sentence appears.
            If String.IsNullOrWhiteSpace(reason) Then

                reasonField = reason

            Else

                ' With reason "Parts ordered", the token becomes "The reason for the status update
                ' is: Parts ordered" followed by a line break.
                reasonField = "The reason for the status update is: " & reason & vbCrLf
            End If
            Replace(mailMessage, "_UpdateReason_", reasonField)

            Return mailMessage
        End Function

        ''' <summary>
        ''' The caller-supplied notes go into _UserNotes_ unchanged, and the assigned user's names
        ''' come from user.DTO, which may trigger its load.
        ''' </summary>
        Public Shared Function WorkOrderAssignedToAUserNotification(workOrder As WorkOrder, notes As String, user As User) As Net.Mail.MailMessage

            'Work Order is Assigned to a User
            Dim template As Common.DAOEMailTemplate.EmailTemplate = Common.Helpers.DAOCore.Repair.Settings.UpdateEmailTemplates.EmailTemplate.GetEmailTemplate("Work Order is Assigned to a user")
            If (Not template.DTO.Enabled) Then
                Return Nothing
            End If

            Dim mailMessage = New Net.Mail.MailMessage()
            mailMessage.Subject = EmailBase.FormatSubject(template.DTO.Subject, workOrder)
            mailMessage.Body = template.DTO.Body
            Replace(mailMessage, "_UserFirstName_", user.DTO.FirstName)
            Replace(mailMessage, "_UserLastName_", user.DTO.LastName)
            Replace(mailMessage, "_UserNotes_", notes)
            Replace(mailMessage, "_AppUrl_", EmailBase.GetWorkOrderAppUrl(workOrder))
            Replace(mailMessage, "_OpenDate_", workOrder.id.OpenDate.ToString())
            Replace(mailMessage, "_OrderNumber_", workOrder.id.OrderNumber)
            Replace(mailMessage, "_OrderStatus_", workOrder.Status)
            Replace(mailMessage, "_WorkCenterName_", workOrder.WorkCenterName)

            Return mailMessage
        End Function
        ''' <summary>
        ''' Subscriber names come from subscriber.DTO, while the order fields come from the work
        ''' order.
        ''' </summary>
        Public Shared Function ApprovedWorkOrderToSubscriber(workOrder As WorkOrder, subscriber As Subscriber) As Net.Mail.MailMessage

            'Approved Work Order
            Dim template As Common.DAOEMailTemplate.EmailTemplate = Common.Helpers.DAOCore.Repair.Settings.UpdateEmailTemplates.EmailTemplate.GetEmailTemplate("Approved Work Order Email to User")
            If (Not template.DTO.Enabled) Then
                Return Nothing
            End If
            Dim mailMessage = New Net.Mail.MailMessage()

            mailMessage.Subject = EmailBase.FormatSubject(template.DTO.Subject, workOrder)
            mailMessage.Body = template.DTO.Body

            ' _AppUrl_ is filled with the web URL, and only when the work order has a work
            ' package; otherwise the token remains as literal text.
            If workOrder.WorkPackage IsNot Nothing Then
                Replace(mailMessage, "_AppUrl_", EmailBase.GetWorkOrderWebUrl(workOrder))
            End If
            Replace(mailMessage, "_OpenDate_", workOrder.id.OpenDate.ToString())
            Replace(mailMessage, "_OrderNumber_", workOrder.id.OrderNumber)
            Replace(mailMessage, "_OrderStatus_", workOrder.Status)
            Replace(mailMessage, "_WorkCenterName_", workOrder.WorkCenterName)
            Replace(mailMessage, "_SubscriberFirstName_", subscriber.DTO.FirstName)
            Replace(mailMessage, "_SubscriberLastName_", subscriber.DTO.LastName)

            Return mailMessage
        End Function

        ''' <summary>
        ''' A Cancelled approval status selects the cancelled template; every other status uses the
        ''' rejected template. Fields come from emailInfo.Package, and the subject is formatted from
        ''' its request number instead of a work order.
        ''' </summary>
        Public Shared Function RejectedWorkOrderToSubscriber(emailInfo As SP.Email.EmailInfo, subscriber As Subscriber, approval_status As Common.Schema.WorkProjectRMApproval.ApprovalStatus) As Net.Mail.MailMessage

            Dim template As Common.DAOEMailTemplate.EmailTemplate

            If (approval_status = Common.Schema.WorkProjectRMApproval.ApprovalStatus.Cancelled) Then
                template = Common.Helpers.DAOCore.Repair.Settings.UpdateEmailTemplates.EmailTemplate.GetEmailTemplate("Cancelled Work Order Email to User")
            Else
                template = Common.Helpers.DAOCore.Repair.Settings.UpdateEmailTemplates.EmailTemplate.GetEmailTemplate("Rejected Work Order Email to User")
            End If
            If (Not template.DTO.Enabled) Then
                Return Nothing
            End If
            Dim mailMessage = New Net.Mail.MailMessage() With {
         .Subject = EmailBase.FormatSubject(template.DTO.Subject, emailInfo.Package.Request_Number),
         .Body = template.DTO.Body
        }
            ' The web URL is built from the package GUID rather than from a work order object.
            Replace(mailMessage, "_WebUrl_", EmailBase.GetWorkOrderWebUrl(emailInfo.Package.PackageGUID))
            Replace(mailMessage, "_GeneralOrderNumber_", emailInfo.Package.Request_Number)
            Replace(mailMessage, "_ResourceNotes_", emailInfo.Package.Approval_Notes)
            Replace(mailMessage, "_RequestNotes_", emailInfo.Package.Request_Notes)
            Replace(mailMessage, "_PackageName_", emailInfo.Package.Package_Name)
            Replace(mailMessage, "_ComponentNumber_", emailInfo.Package.Package_Component)
            Replace(mailMessage, "_OpenDate_", emailInfo.Package.Project_Open_Date.ToString())
            ' The attachment list is inserted as whatever text the caller accumulated in the
            ' string builder.
            Replace(mailMessage, "_Attachments_", emailInfo.attachmentStringBuilder.ToString())
            Replace(mailMessage, "_SubscriberFirstName_", subscriber.DTO.FirstName)
            Replace(mailMessage, "_SubscriberLastName_", subscriber.DTO.LastName)

            Return mailMessage
        End Function

        ''' <summary>
        ''' Has no recipient-specific tokens; all values come from emailInfo.Project, including the
        ''' order number used to format the subject.
        ''' </summary>
        Public Shared Function PendingRequestsEmailForTcos(emailInfo As SP.Email.EmailInfo) As Net.Mail.MailMessage

            'Pending Requests email for TCO
            Dim template As Common.DAOEMailTemplate.EmailTemplate = Common.Helpers.DAOCore.Repair.Settings.UpdateEmailTemplates.EmailTemplate.GetEmailTemplate("Pending Requests email for TCOs")
            If (Not template.DTO.Enabled) Then
                Return Nothing
            End If
            Dim mailMessage = New Net.Mail.MailMessage() With {
         .Subject = EmailBase.FormatSubject(template.DTO.Subject, emailInfo.Project.General_Order_Number),
         .Body = template.DTO.Body
        }
            Replace(mailMessage, "_GeneralOrderNumber_", emailInfo.Project.General_Order_Number)
            Replace(mailMessage, "_RequestNotes_", emailInfo.Project.Notes)
            Replace(mailMessage, "_PackageName_", emailInfo.Project.Package_Name)
            Replace(mailMessage, "_ComponentNumber_", emailInfo.Project.Component_Name)
            Replace(mailMessage, "_OpenDate_", emailInfo.Project.Project_Open_Date.ToString())
            Replace(mailMessage, "_Attachments_", emailInfo.attachmentStringBuilder.ToString())

            Return mailMessage
        End Function
        ''' <summary>
        ''' An empty string is passed to FormatSubject because a portal user authorization has no
        ''' order number.
        ''' </summary>
        Public Shared Function NewPortalUserAuthorizedEmail(portalUser As SP.Email.PortalUserInfo) As Net.Mail.MailMessage

            'New Portal User Authorized
            Dim template As Common.DAOEMailTemplate.EmailTemplate = Common.Helpers.DAOCore.Repair.Settings.UpdateEmailTemplates.EmailTemplate.GetEmailTemplate("New Portal User Authorized Email")
            If (Not template.DTO.Enabled) Then
                Return Nothing
            End If
            Dim mailMessage = New Net.Mail.MailMessage() With {
         .Subject = EmailBase.FormatSubject(template.DTO.Subject, ""),
         .Body = template.DTO.Body
        }
            Replace(mailMessage, "_SubscriberFirstName_", portalUser.First_Name)
            Replace(mailMessage, "_SubscriberLastName_", portalUser.Last_Name)
            Replace(mailMessage, "_TCOGroup_", portalUser.Telephone_Control_Officer_Group)
            Replace(mailMessage, "_UserName_", portalUser.User_Name)
            Replace(mailMessage, "_CertificateUserName_", portalUser.Certificate_User_Name)

            Return mailMessage
        End Function

        ''' <summary>
        ''' Replaces every occurrence, case-sensitively, in both subject and body. Subject and Body
        ''' must already be set, because String.Replace is called on each. The message object is
        ''' changed in place, so callers see the result without using a return value.
        ''' </summary>
        Public Shared Sub Replace(ByRef mailmessage As Net.Mail.MailMessage, variable As String, replacement As String)

            mailmessage.Subject = mailmessage.Subject.Replace(variable, replacement)
            mailmessage.Body = mailmessage.Body.Replace(variable, replacement)

        End Sub

    End Class

End Namespace
