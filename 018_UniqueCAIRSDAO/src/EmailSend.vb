' Sends mail through System.Net.Mail using SMTP settings read once from the EMail category of the
' system settings table when the object is built. Callers set addresses, subject, body,
' attachments and flags through the properties, then call SendEmail, SendSingleEmail or
' TestSendingEmail. All three build a MailMessage and an SmtpClient from the same stored host,
' port, SSL, protocol and credential fields. When LOG_FAILURE is set, SendEmail mails each To
' recipient separately and keeps success and failure lists. Exceptions from a send are written to
' the EmailLogging table and any attachments to the EmailAttachment table, linked by a shared
' GUID.
Imports System.Collections.Generic
Imports System.DirectoryServices
Imports System.IO
Imports System.Net
Imports System.Net.Mail

'** CrossReference
Imports Unique.Utilities
Imports Unique.CAIRS.Common

''' <summary>
''' One instance holds one message's state; the address lists, the success list and the attachment
''' list are never cleared by a send, so reusing an instance carries them into the next call.
''' </summary>
Public Class EmailSend
    Inherits DAOBase
    ''' <summary>
    ''' Filled only by GetAllEmailSettings from the Domain_Name setting; nothing else in this class
    ''' assigns it.
    ''' </summary>
    Private smtpHost As String
    Private fromEmailAddress As String
    Private fromWhom As String
    ''' <summary>
    ''' Each address list is paired with the raw string it was parsed from; the list is used for
    ''' sending and logging, the string for reporting.
    ''' </summary>
    Private toEmailAddrArray As New ArrayList
    Private sToEmailAddress As String
    Private ccEmailAddrArray As New ArrayList
    Private sCcEmailAddress As String
    Private bccEmailAddrArray As New ArrayList
    Private sBccEmailAddress As String
    ''' <summary>
    ''' Grows by one entry per recipient that SendToEmailsOneAtATime delivers, so it holds data only
    ''' after a SendEmail call with LOG_FAILURE set.
    ''' </summary>
    Private arrSendToSuccess As New ArrayList
    Private sSendToSuccess As String

    Private emailSubject As String
    Private emailBody As String
    Private userName As String = ""
    Private passWord As String = ""
    Private serverPort As String = ""
    Private useSSL As Boolean
    ''' <summary>
    ''' Despite its name, this flag selects per-recipient sending in SendEmail and turns on database
    ''' logging of exceptions in both send methods.
    ''' </summary>
    Private emailResendFailed As Boolean = False
    Private useAuthentication As Boolean = False
    Private m_isEmailEnabled As Boolean = False
    ''' <summary>
    ''' Stays Nothing unless the protocol setting parses to an enum name; only then, and only with
    ''' SSL on, is the process-wide protocol changed before sending.
    ''' </summary>
    Private SecurityProtocolType As Net.SecurityProtocolType?

    ''' <summary>
    ''' When False, sends go out as one message, and any exception just makes the send return False
    ''' with nothing written to the log tables.
    ''' </summary>
    Public Property LOG_FAILURE() As Boolean
        Get
            Return emailResendFailed
        End Get
        Set(ByVal Value As Boolean)
            emailResendFailed = Value
        End Set
    End Property

    ''' <summary>
    ''' Value must not be Nothing, since makeAddressArray reads its Length; the raw string is also
    ''' kept and later returned by SEND_TO_FAILED.
    ''' </summary>
    Public WriteOnly Property TO_ADDRESS_STRING() As String
        Set(ByVal Value As String)
            toEmailAddrArray = makeAddressArray(Value)
            Me.sToEmailAddress = Value
        End Set
    End Property

    Public WriteOnly Property CC_ADDRESS_STRING() As String
        Set(ByVal Value As String)
            ccEmailAddrArray = makeAddressArray(Value)
            Me.sCcEmailAddress = Value
        End Set
    End Property

    Public WriteOnly Property BCC_ADDRESS_STRING() As String
        Set(ByVal Value As String)
            bccEmailAddrArray = makeAddressArray(Value)
            Me.sBccEmailAddress = Value
        End Set
    End Property

    ''' <summary>
    ''' Joins delivered addresses with the caller-set string appended; for example, successes a@x
    ''' and c@x plus a set value of d@x give a@x;c@x;d@x.
    ''' </summary>
    Public Property SEND_TO_SUCCESS() As String
        Get
            Return CreateToEmailStrFromArrayList(arrSendToSuccess, sSendToSuccess).Trim
        End Get
        Set(ByVal Value As String)
            sSendToSuccess = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the raw To string as set, until SendEmail with LOG_FAILURE replaces it with only the
    ''' addresses that failed, after at least one succeeded.
    ''' </summary>
    Public ReadOnly Property SEND_TO_FAILED() As String
        Get
            Return Me.sToEmailAddress
        End Get
    End Property

    Public WriteOnly Property FROM_ADDRESS_STRING() As String
        Set(ByVal Value As String)
            fromEmailAddress = Value
        End Set
    End Property

    Public WriteOnly Property EMAIL_SUBJECT() As String
        Set(ByVal Value As String)
            emailSubject = Value
        End Set
    End Property

    Public WriteOnly Property EMAIL_BODY() As String
        Set(ByVal Value As String)
            emailBody = Value
        End Set
    End Property

    Public Sub New()
        ' Settings are loaded here, so building the object queries the database, and values
        ' changed later in the table are not seen by this instance.
        MyBase.New(New DAOBaseHelper("email", DAOBaseHelper.Options.ExcludeAllActions))
        GetAllEmailSettings()
    End Sub

    Public ReadOnly Property IsEmailEnabled As Boolean
        Get
            Return m_isEmailEnabled
        End Get
    End Property

    ''' <summary>
    ''' Splits on semicolons and drops empty pieces; a@x;;b@x; yields a@x and b@x. Whitespace-only
    ''' pieces are kept, and their MailAddress later fails and is skipped.
    ''' </summary>
    Private Function makeAddressArray(ByVal addrStr As String) As ArrayList
        Dim arrList As New ArrayList
        Dim emailAddr() As String
        Dim i As Integer

        If addrStr.Length > 0 Then
            emailAddr = addrStr.Split(";"c)
            For i = 0 To emailAddr.Length - 1
                If Not emailAddr(i) = String.Empty Then
                    arrList.Add(emailAddr(i))
                End If
            Next
        End If
        Return arrList
    End Function

    ''' <summary>
    ''' Runs a single query for rows whose Category is EMail and maps each Setting_Name to a field;
    ''' unrecognised names are ignored and a repeated name keeps its last row's value.
    ''' </summary>
    Private Sub GetAllEmailSettings()
        Dim helper As New DAOHelper
        Dim builder As New DAOHelper.DAOCommandBuilder(helper)
        Dim sqlcmd As System.Data.Common.DbCommand
        Dim s As New Common.Schema.SystemSettings()
        Dim conn As System.Data.Common.DbConnection = helper.DB.CreateConnection
        Dim CONFIG_NAME_COLUMN As String = s.Fn(Common.Schema.SystemSettings.Fields.Setting_Name)
        Dim CONFIG_VALUE_COLUMN As String = s.Fn(Common.Schema.SystemSettings.Fields.Setting_Value)

        builder.AddRawSQLText("SELECT * From " & s.TableName & " ")
        builder.AddRawSQLText("WHERE ")
        ' The category value is passed as a typed parameter through the command builder, while the
        ' table name comes from the schema object.
        builder.AddSQLExpression(s.Fn(Common.Schema.SystemSettings.Fields.Category), "=", "EMail", DbType.String)
        sqlcmd = builder.BuildDbCommand()

        Dim ret As New DataSet
        ret = helper.DB.ExecuteDataSet(sqlcmd)
        Dim dRow As DataRow
        Dim value As String
        Dim context As String
        For Each dRow In ret.Tables(0).Rows
            value = dRow(CONFIG_VALUE_COLUMN)?.ToString()
            context = dRow(CONFIG_NAME_COLUMN).ToString
            ' Each conversion that can fail falls back to a default (empty string or False), so a
            ' bad setting never stops the constructor.
            Select Case context
                Case "Domain_Name" : smtpHost = value
                ' The port stays a string here; it is converted with CInt at send time, where a
                ' failure leaves the client's default port in place.
                Case "Server_PORT" : Try : serverPort = value : Catch ex As Exception : serverPort = "" : End Try
                Case "SMTP_Admin_Name" : fromWhom = value
                Case "SMTP_Admin_Address" : fromEmailAddress = value
                ' CBool accepts True/False text and numbers; any other text throws and SSL is off.
                Case "Use_SSL" : Try : useSSL = CBool(value) : Catch ex As Exception : useSSL = False : End Try
                Case "User_AUTH_Required" : Try : useAuthentication = CBool(value) : Catch ex As Exception : useAuthentication = False : End Try
                Case "User_Name" : userName = value
                Case "User_Password" : Try
                        ' A Nothing value makes the Length check throw, which the Catch turns into
                        ' an empty password, the same result as a blank setting or a failed
                        ' decryption.
                        Dim valueNotEmpty = value?.Trim()
                        If (valueNotEmpty.Length > 0) Then
                            Dim encrypter As New Encrypt
                            passWord = encrypter.DecryptText(valueNotEmpty)
                        Else
                            'Notes: Passwords should not be obfusticated 
                            passWord = ""
                        End If
                    Catch ex As Exception
                        passWord = "" 'IN CASES where password had been originally updated to ES would cause Exception in Encrypt Class
                    End Try
                ' Reads the raw cell rather than the string form, leaving the conversion to
                ' ConvHelper.TryBoolean.
                Case "Enable_Email" : Me.m_isEmailEnabled = ConvHelper.TryBoolean(dRow(CONFIG_VALUE_COLUMN))
                Case "Email Security Protocol Type" : Try
                        Dim type As Net.SecurityProtocolType
                        ' TryParse matches enum names or numeric text; on a False result the field
                        ' keeps its earlier value, Nothing unless an earlier row set it.
                        If System.Enum.TryParse(value, type) Then
                            SecurityProtocolType = type
                        End If

                    Catch ex As Exception
                        SecurityProtocolType = Nothing
                    End Try
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Holds either file bytes plus a display name, or only a name that is treated as a file path
    ''' when the attachment is built.
    ''' </summary>
    Public Class EmailAttachmentHelper
        Public FileBytes As Byte()
        Public FileName As String

        Public Sub New(ByVal p_fileBytes As Byte(), ByVal p_fileName As String)
            FileBytes = p_fileBytes
            FileName = p_fileName
        End Sub

        ''' <summary>
        ''' With no bytes, CreateAttachment opens FileName from disk, so the path must exist when
        ''' the mail is sent.
        ''' </summary>
        Public Sub New(ByVal p_fileName As String)
            FileName = p_fileName
        End Sub

        ''' <summary>
        ''' Each call builds a new Attachment over a new stream; the caller owns it, and disposing
        ''' the MailMessage disposes attachments added to it.
        ''' </summary>
        Public Function CreateAttachment() As System.Net.Mail.Attachment
            ' Nothing and zero-length byte arrays both take the path branch, so an empty in-memory
            ' file cannot be attached as such.
            If FileBytes Is Nothing OrElse FileBytes.Length = 0 Then
                Return New System.Net.Mail.Attachment(FileName)
            End If
            ' The stream wraps the array without copying, and FileName becomes the attachment's
            ' name as seen by the recipient.
            Dim stream As New System.IO.MemoryStream(FileBytes)
            Return New System.Net.Mail.Attachment(stream, FileName)
        End Function
    End Class
    ''' <summary>
    ''' Created on the first AddAttachment call; Nothing means no attachments, and both send methods
    ''' and the error logger check for that.
    ''' </summary>
    Dim m_lstAttachment As List(Of EmailAttachmentHelper)
    Public Sub AddAttachment(mailAttachment As EmailAttachmentHelper)
        If m_lstAttachment Is Nothing Then : m_lstAttachment = New List(Of EmailAttachmentHelper) : End If
        m_lstAttachment.Add(mailAttachment)
    End Sub

    ''' <summary>
    ''' Returns a status string for display rather than a Boolean; it sends only to To recipients,
    ''' adds no attachments, CC or BCC, and writes nothing to the log tables.
    ''' </summary>
    Public Function TestSendingEmail() As String
        Dim retrunStr As String
        ' The disabled case returns text here, whereas SendEmail and SendSingleEmail return True
        ' when mail is disabled.
        If Not m_isEmailEnabled Then
            Return "Email has been disabled for the system in System Settings."
        End If
        Dim eml As System.Net.Mail.MailMessage = Nothing

        retrunStr = "Your Email settings have been successfully configured."
        Try
            eml = New System.Net.Mail.MailMessage
        Catch ex As System.Exception
            Return "Initialization Exception: " & ex.InnerException.ToString
        End Try

        Try

            Try
                ' A From address that is missing or cannot be parsed is replaced by a fixed
                ' fallback address, so the send still proceeds.
                eml.From = New System.Net.Mail.MailAddress(fromEmailAddress)
            Catch ex As System.Exception
                eml.From = New MailAddress("Administrator@your.org")
            End Try

            Dim idx As Integer
            For idx = 0 To toEmailAddrArray.Count - 1
                Try
                    ' Addresses that MailAddress rejects are skipped silently, and the Contains
                    ' check drops duplicates, so the message may have fewer recipients than the
                    ' list.
                    Dim sTo As New MailAddress(toEmailAddrArray.Item(idx).ToString)
                    If Not eml.To.Contains(sTo) Then eml.To.Add(sTo)
                Catch ex As System.Exception
                End Try
            Next

            eml.Subject = emailSubject

            eml.Body = emailBody
            eml.IsBodyHtml = Me.IsBodyHtml

            Dim smtp As New System.Net.Mail.SmtpClient
            smtp.Host = smtpHost

            ' A blank or non-numeric port makes CInt throw; the exception is discarded and the
            ' client keeps its default port.
            Try : smtp.Port = CInt(serverPort) : Catch ex As Exception : End Try
            smtp.EnableSsl = useSSL
            ' ServicePointManager.SecurityProtocol is process-wide, so this choice also applies to
            ' later connections made elsewhere in the same process.
            If useSSL AndAlso SecurityProtocolType.HasValue Then
                System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Value
            End If
            ' Default credentials are replaced only when authentication is required and a user
            ' name exists; authentication with an empty name still uses the default credentials.
            smtp.UseDefaultCredentials = True
            If useAuthentication Then
                If Not userName.Equals("") Then
                    smtp.UseDefaultCredentials = False
                    smtp.Credentials = New NetworkCredential(userName, passWord)
                End If
            End If

            smtp.Send(eml)
        Catch exSmtp As SmtpException
            ' The inner exception usually carries the transport detail, so its full text is
            ' preferred over the outer message.
            If exSmtp.InnerException Is Nothing Then
                Return "SMTP: " & exSmtp.Message
            End If
            Return "SMTP: " & exSmtp.InnerException.ToString
        Catch ex As System.Exception
            Return "Other Exception: " & ex.Message
        End Try

        Return retrunStr

    End Function

    Public Function SendEmail() As Boolean
        'Sends an email created upon instanciation of the class. Mail.send can return an array of strings that are the status
        'of the emails server connection and send attempt. The big BIG problem is error reporting here. We should track if
        'certain email messages get through. Because error messages don't make it back to the mailbox, the code isd not informative
        'To fix this it would involve two email servers
        'Correcting handling of invalid email addresses
        'Logs errors to DB EmailLogging table.
        'Retruen Value will only be tru when successfully sent
        'Check if email is enabled if not return true otherwise proceed as usual
        If Not m_isEmailEnabled Then Return True
        Dim eml As System.Net.Mail.MailMessage = Nothing


        ' Left False unless a branch below sets it, so any path that skips assignment reports
        ' failure.
        Dim returnTheResult As Boolean

        Try
            eml = New System.Net.Mail.MailMessage
        Catch ex As System.Exception
            Me.WriteErrorInfoToTable(ex, "Initialization Exception: ")
            Return False
        End Try

        Try
            Try

                Try
                    eml.From = New System.Net.Mail.MailAddress(fromEmailAddress)
                Catch ex As System.Exception
                    eml.From = New System.Net.Mail.MailAddress("Administrator@your.org")
                End Try

                Dim idx As Integer
                For idx = 0 To toEmailAddrArray.Count - 1
                    Try
                        Dim sTo As New MailAddress(toEmailAddrArray.Item(idx).ToString)
                        If Not eml.To.Contains(sTo) Then eml.To.Add(sTo)
                    Catch ex As System.Exception
                    End Try
                Next

                eml.Subject = emailSubject
                eml.Body = emailBody
                eml.IsBodyHtml = IsBodyHtml

                ' Attachments are added to the message itself; the per-recipient path then copies
                ' them onto its own message.
                If Not m_lstAttachment Is Nothing Then
                    For Each attachment In m_lstAttachment
                        eml.Attachments.Add(attachment.CreateAttachment())
                    Next
                End If

                Dim client As New System.Net.Mail.SmtpClient
                client.Host = smtpHost

                Try : client.Port = CInt(serverPort) : Catch ex As Exception : End Try
                client.EnableSsl = useSSL
                If useSSL AndAlso SecurityProtocolType.HasValue Then
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Value
                End If
                client.UseDefaultCredentials = True
                If Me.useAuthentication Then
                    If Not userName.Equals("") Then
                        client.UseDefaultCredentials = False
                        client.Credentials = New NetworkCredential(userName, passWord)
                    End If
                End If

                ' With logging on, each recipient gets a separate message, so one bad address does
                ' not block delivery to the others.
                If Me.LOG_FAILURE Then
                    Dim arrFailedList As ArrayList
                    arrFailedList = Me.SendToEmailsOneAtATime(client, eml)
                    ' Compares against the parsed list, not eml.To; for example, with To
                    ' a@x;b@x;c@x and only b@x failing, the counts 3 and 1 differ, so the result
                    ' is True and SEND_TO_FAILED becomes b@x.
                    If toEmailAddrArray.Count = arrFailedList.Count Then
                        returnTheResult = False
                    Else
                        sToEmailAddress = CreateToEmailStrFromArrayList(arrFailedList)
                        returnTheResult = True
                    End If
                Else
                    client.Send(eml)
                    returnTheResult = True
                End If

            Catch exSmtp As SmtpException
                ' Exceptions reach here only from building the message or client, or from the
                ' single-message Send; per-recipient failures are caught inside
                ' SendToEmailsOneAtATime and not logged.
                If Me.LOG_FAILURE = True Then
                    Me.WriteErrorInfoToTable(exSmtp, "SMTP: ")
                End If
                returnTheResult = False
            Catch ex As System.Exception

                If Me.LOG_FAILURE = True Then
                    Me.WriteErrorInfoToTable(ex, "Other Exception: ")
                End If
                returnTheResult = False

            End Try
        Finally
            ' Disposing the message also disposes its attachments and their memory streams, so
            ' attachments must be rebuilt for any later send.
            eml.Dispose()
        End Try

        Return returnTheResult


    End Function

    ''' <summary>
    ''' Unlike SendEmail, this fills CC and BCC as well as To, and always sends one message for all
    ''' of them.
    ''' </summary>
    Public Function SendSingleEmail() As Boolean
        'SendSingleEmail acts the same as SendEmail with the difference
        'that it will create 1 E-mail for all the recipents specified.
        'Correcting handling of invalid email addresses
        'Logs errors to DB EmailLogging table.
        'Retruen Value will only be tru when successfully sent

        'Check if email is enabled if not return true otherwise proceed as usual
        If Not m_isEmailEnabled Then Return True
        Dim eml As System.Net.Mail.MailMessage = Nothing
        Dim returnTheResult As Boolean

        Try
            eml = New System.Net.Mail.MailMessage
        Catch ex As System.Exception
            Me.WriteErrorInfoToTable(ex, "Initialization Exception: ")
            Return False
        End Try

        Try
            Try


                Try
                    eml.From = New System.Net.Mail.MailAddress(fromEmailAddress)
                Catch ex As System.Exception
                    eml.From = New System.Net.Mail.MailAddress("Administrator@your.org")
                End Try

                Dim idx As Integer
                For idx = 0 To toEmailAddrArray.Count - 1
                    Try
                        Dim sTo As New MailAddress(toEmailAddrArray.Item(idx).ToString)
                        If Not eml.To.Contains(sTo) Then eml.To.Add(sTo)
                    Catch ex As System.Exception
                    End Try
                Next

                ' CC and BCC use the same skip-invalid and skip-duplicate rule as the To list.
                For idx = 0 To ccEmailAddrArray.Count - 1
                    Try
                        Dim sCc As New System.Net.Mail.MailAddress(ccEmailAddrArray.Item(idx).ToString)
                        If Not eml.CC.Contains(sCc) Then eml.CC.Add(sCc)
                    Catch ex As System.Exception
                    End Try
                Next

                For idx = 0 To bccEmailAddrArray.Count - 1
                    Try
                        Dim sbcc As New MailAddress(bccEmailAddrArray.Item(idx).ToString)
                        If Not eml.Bcc.Contains(sbcc) Then eml.Bcc.Add(sbcc)
                    Catch ex As System.Exception
                    End Try
                Next

                eml.Subject = emailSubject
                eml.Body = emailBody
                eml.IsBodyHtml = Me.IsBodyHtml

                If Not m_lstAttachment Is Nothing Then
                    For Each attachment In m_lstAttachment
                        eml.Attachments.Add(attachment.CreateAttachment())
                    Next
                End If

                Dim smtp As New System.Net.Mail.SmtpClient
                smtp.Host = smtpHost

                Try : smtp.Port = CInt(serverPort) : Catch ex As Exception : End Try
                smtp.EnableSsl = useSSL
                If useSSL AndAlso SecurityProtocolType.HasValue Then
                    System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Value
                End If
                smtp.UseDefaultCredentials = True
                If useAuthentication Then
                    If Not userName.Equals("") Then
                        smtp.UseDefaultCredentials = False
                        smtp.Credentials = New NetworkCredential(userName, passWord)
                    End If
                End If
                ' With logging on, SendToSingleEmails catches a send failure and returns False, so
                ' that failure is not written to the log tables.
                If Me.LOG_FAILURE Then
                    If Me.SendToSingleEmails(smtp, eml) Then
                        returnTheResult = True
                    Else
                        returnTheResult = False
                    End If
                Else
                    smtp.Send(eml)
                    returnTheResult = True
                End If
            Catch exSmtp As SmtpException
                If Me.LOG_FAILURE Then
                    Me.WriteErrorInfoToTable(exSmtp, "SMTP: ")
                End If
                returnTheResult = False
            Catch ex As System.Exception
                If Me.LOG_FAILURE Then
                    Me.WriteErrorInfoToTable(ex, "Other Exception: ")
                End If
                returnTheResult = False
            End Try
        Finally
            eml.Dispose()
        End Try

        Return returnTheResult

    End Function


    ''' <summary>
    ''' Appends each entry with a trailing semicolon, adds strAdditional, then trims one final
    ''' semicolon; a and b with no extra give a;b, and with extra c give a;b;c.
    ''' </summary>
    Private Function CreateToEmailStrFromArrayList(ByVal arrList As ArrayList, Optional ByVal strAdditional As String = "") As String
        'Creates an email string which represents all email address on a array list properly formated
        Dim strEmailString As String = String.Empty
        Dim idx As Integer
        If Not arrList.Count < 1 Then

            For idx = 0 To arrList.Count - 1
                strEmailString = strEmailString & CStr(arrList.Item(idx)) & ";"
            Next
        End If

        ' Nothing is added when strAdditional is empty or Nothing, since VB compares Nothing equal
        ' to the empty string.
        If strAdditional <> "" Then
            strEmailString = strEmailString & strAdditional
        End If

        If strEmailString <> String.Empty Then
            ' Removes only one trailing semicolon, including one that came from strAdditional.
            If strEmailString.Substring(strEmailString.Length - 1) = ";" Then
                strEmailString = strEmailString.Substring(0, strEmailString.Length - 1)
            End If
        End If

        Return strEmailString
    End Function

    ''' <summary>
    ''' Copies From, format, subject, body and attachments onto one reused message, then sends it
    ''' once per To address, swapping the single recipient each time.
    ''' </summary>
    Private Function SendToEmailsOneAtATime(ByRef client As SmtpClient, ByRef emailMsg As MailMessage) As ArrayList

        Dim eMail As New MailMessage
        Dim arrFailureList As New ArrayList

        eMail.From = emailMsg.From
        eMail.IsBodyHtml = emailMsg.IsBodyHtml
        eMail.Subject = emailMsg.Subject
        eMail.Body = emailMsg.Body

        'Attachments
        For Each attachment In emailMsg.Attachments
            ' The same Attachment objects are shared with the original message, so both messages
            ' read the same streams.
            eMail.Attachments.Add(attachment)
        Next


        ' Iterates the parsed recipients already on the message, so invalid and duplicate
        ' addresses dropped earlier are never attempted here.
        For Each emailAddress In emailMsg.To
            eMail.To.Clear()
            eMail.To.Add(emailAddress.Address)
            Try
                client.Send(eMail)
                ' Successes accumulate on the instance and feed SEND_TO_SUCCESS; failures go into
                ' the returned list and are otherwise only reflected in the result.
                arrSendToSuccess.Add(emailAddress.Address)
            Catch ex As System.Exception
                arrFailureList.Add(emailAddress.Address)
            End Try
        Next

        Return arrFailureList

    End Function

    ''' <summary>
    ''' Wraps a single Send so a failure becomes False instead of an exception.
    ''' </summary>
    Private Function SendToSingleEmails(ByRef client As SmtpClient, ByRef emailMsg As MailMessage) As Boolean
        Try
            client.Send(emailMsg)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds one EmailLogging row holding the error, the message content and the parsed To list
    ''' with a fresh GUID, then saves it along with one EmailAttachment row per attachment linked by
    ''' that GUID.
    ''' </summary>
    Private Sub WriteErrorInfoToTable(ByVal ex As System.Exception, Optional ByVal addMessage As String = "")
        'Logs errors to DB EmailLogging table.

        Dim exception As Exception = ex
        Dim toAddresses As String = String.Empty
        Dim em As String = String.Empty
        Dim es As String = String.Empty
        Dim schema As New Common.Schema.EmailLogging
        Dim row As DataRow
        Dim dt As DataTable
        Dim GuidID As Guid
        '*****
        '  Get toAddress of Array to send
        '*****

        If toEmailAddrArray.Count > 0 Then
            Dim idx As Integer
            ' Each address is followed by a semicolon, a trailing one included, for example
            ' a@x;b@x;.
            For idx = 0 To toEmailAddrArray.Count - 1
                toAddresses = toAddresses & toEmailAddrArray.Item(idx).ToString & ";"
            Next
        End If

        '*****
        '  Get Error message and inner exception message
        '*****
        If Not ex Is Nothing Then
            em = ex.Message
            es = ex.ToString
        End If

        ' The prefix marks the failure kind; an SmtpException with message Timeout is stored as
        ' SMTP: Timeout, while the details column gets the full exception text.
        em = addMessage & em


        dt = Common.Schema.Helpers.Utility.GetDataTableFromSchema(schema)
        row = dt.NewRow()
        ' Kept in a variable so the attachment rows below can point back to this log row.
        GuidID = Guid.NewGuid()

        row(schema.Fn(Common.Schema.EmailLogging.Fields.Error_Date)) = DateTime.Now

        row(schema.Fn(Common.Schema.EmailLogging.Fields.Error_Details)) = StringManip.StringToDbObject(es)

        row(schema.Fn(Common.Schema.EmailLogging.Fields.Error_Message)) = StringManip.StringToDbObject(em)

        row(schema.Fn(Common.Schema.EmailLogging.Fields.GUID)) = GuidID

        row(schema.Fn(Common.Schema.EmailLogging.Fields.Message_Body)) = StringManip.StringToDbObject(emailBody)


        row(schema.Fn(Common.Schema.EmailLogging.Fields.Send_To)) = StringManip.StringToDbObject(toAddresses)

        row(schema.Fn(Common.Schema.EmailLogging.Fields.Subject)) = StringManip.StringToDbObject(emailSubject)

        ' Every new log row starts with the Not_Resent status.
        row(schema.Fn(Common.Schema.EmailLogging.Fields.Resend_Status)) = DTO.Table.EmailLogging.EmailResendStatus.Not_Resent
        row(schema.Fn(Common.Schema.EmailLogging.Fields.Sent_From)) = StringManip.StringToDbObject(fromEmailAddress)

        dt.Rows.Add(row)

        MyBase.DoUpdateWithoutDisplay(dt)

        If Me.m_lstAttachment IsNot Nothing Then
            Dim attachmentScheme As New Common.Schema.EmailAttachment
            Dim attachmentRow As DataRow

            Dim dtAttach As DataTable
            Dim numAttachment As Integer

            dtAttach = Common.Schema.Helpers.Utility.GetDataTableFromSchema(attachmentScheme)

            For Each attachment In Me.m_lstAttachment
                attachmentRow = dtAttach.NewRow()
                attachmentRow(attachmentScheme.Fn(Common.Schema.EmailAttachment.Fields.GUID)) = Guid.NewGuid
                ' Links each attachment row to the log row saved just above.
                attachmentRow(attachmentScheme.Fn(Common.Schema.EmailAttachment.Fields.EmailLogGuid)) = GuidID
                attachmentRow(attachmentScheme.Fn(Common.Schema.EmailAttachment.Fields.File_Name)) = attachment.FileName
                attachmentRow(attachmentScheme.Fn(Common.Schema.EmailAttachment.Fields.AttachmentBytes)) = attachment.FileBytes
                ' The size comes from a freshly built attachment: the byte array's length, or the
                ' file's length when only a path was given.
                attachmentRow(attachmentScheme.Fn(Common.Schema.EmailAttachment.Fields.File_Size)) = attachment.CreateAttachment.ContentStream.Length


                dtAttach.Rows.Add(attachmentRow)
                numAttachment += 1

            Next

            MyBase.DoUpdateWithoutDisplay(dtAttach)

        End If

        MyBase.DoUpdateWithoutDisplay(dt)

    End Sub

    ''' <summary>
    ''' Removes every carriage return and line feed; for example, a CR LF b becomes ab.
    ''' </summary>
    Private Function StripCR(ByVal leStr As String) As String
        'Strips Special Characters from a string.

        If leStr.IndexOf(vbCr) > -1 Then
            leStr = leStr.Replace(vbCr, "")
        End If

        If leStr.IndexOf(vbLf) > -1 Then
            leStr = leStr.Replace(vbLf, "")
        End If

        If leStr.IndexOf(vbCrLf) > -1 Then
            leStr = leStr.Replace(vbCrLf, "")
        End If

        Return leStr
    End Function

    ''' <summary>
    ''' False by default, so bodies go out as plain text unless a caller sets this before sending.
    ''' </summary>
    Private m_IsBodyHtml As Boolean
    Public Property IsBodyHtml() As Boolean
        Get
            Return m_IsBodyHtml
        End Get
        Set(ByVal value As Boolean)
            m_IsBodyHtml = value
        End Set
    End Property
End Class
