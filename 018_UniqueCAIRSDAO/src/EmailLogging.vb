' Provides data access for logged emails, read through the EmailLoggingWithCount view and sorted
' by error date. Custom action keys send a resend request to TryToResendEmail. That method
' rebuilds the message from the first row of the DataTable held in the model state, attaches the
' files stored for that log entry and sends it. It then writes the outcome back into the same row
' and saves it through the base class. DoDelete removes a log entry's attachments before the entry
' itself, since attachment rows point at the log row by its GUID.
Imports Unique.DTO.View

Public Class EmailLogging
    Inherits DAOBase

#Region "Settings"
    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        Dim actionClass As CAIRS.Common.Actions.EmailLogging = _
            New CAIRS.Common.Actions.EmailLogging

        Dim so As DAOBaseHelper = New DAOBaseHelper(actionClass, "EmailLogging")
        so.PrimarySortField = CAIRS.Common.Schema.View.EmailLoggingWithCount.Fields.Error_Date.ToString
        so.SourceSchema = New CAIRS.Common.Schema.View.EmailLoggingWithCount
        so.Displays.InsertUpdate = "EmailLogging.InsertUpdate"
        so.Displays.List = "EmailLogging.List"

        Settings = so
    End Function
#End Region

#Region "Custom Action Keys"
    ''' <summary>
    ''' Keys not matched here go to the base class, so other actions keep the default behaviour.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "EmailLogging.SELECT.ResendEmail"
                TryToResendEmail(p_modelState)
                Exit Select
            Case "EmailLogging.SELECT.CountEmailAttachments"
                CountEmailAttachments(p_modelState)
                Exit Select
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Protected Overrides Sub DoDelete(p_ModelState As Utilities.ModelState)
        ' A Nothing value converts to the empty GUID under CType, which sends the call to the base
        ' delete below.
        Dim rowGUID As Guid = CType(p_ModelState.HashTable("GUID"), Guid)
        ' Reads as (rowGUID = Guid.Empty) = False, so the two-step delete runs only for a
        ' non-empty GUID.
        If rowGUID = Guid.Empty = False Then
            Dim EmailLogging As CAIRS.Common.Schema.EmailLogging = New CAIRS.Common.Schema.EmailLogging
            Dim EmailAttachment As CAIRS.Common.Schema.EmailAttachment = New CAIRS.Common.Schema.EmailAttachment
            Dim DOH As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
            Dim Cmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DOH)

            Cmd.AddRawSQLText("DELETE FROM " & EmailAttachment.TableName)
            ' Matches every attachment whose EmailLogGuid equals the row being deleted, with the
            ' GUID written into the SQL text as a quoted literal.
            Cmd.AddRawSQLText(" WHERE " & EmailAttachment.Fn(CAIRS.Common.Schema.EmailAttachment.Fields.EmailLogGuid) & "='" & rowGUID.ToString & "'")

            ' Errors from the log-row delete are caught and not rethrown. A failure here is rethrown
            ' and stops the log-row delete below.
            Try
                DOH.DB.ExecuteNonQuery(Cmd.BuildDbCommand(True))
            Catch ex As Exception
                Dim b As String = ex.Message
                Throw
            End Try

            ' Clears the builder so the log-row statement is not appended to the attachment
            ' delete.
            Cmd.Reset()

            Cmd.AddRawSQLText("DELETE FROM " & EmailLogging.TableName)
            Cmd.AddRawSQLText(" WHERE ")
            ' Deletes only the single log row, matched on its own GUID.
            Cmd.AddSQLExpression(EmailLogging.Fn(CAIRS.Common.Schema.EmailLogging.Fields.GUID), "=", rowGUID, DbType.Guid)

            Try
                DOH.DB.ExecuteNonQuery(Cmd.BuildDbCommand(True))
            Catch ex As Exception
                Dim b As String = ex.Message
            End Try

        Else
            MyBase.DoDelete(p_ModelState)
        End If
    End Sub

    Private Sub CountEmailAttachments(ByVal p_modelState As Utilities.ModelState)

    End Sub

    Private Sub TryToResendEmail(ByVal p_modelState As Utilities.ModelState)
        ' Only row 0 of this table is read and written, so the table must hold at least one row or
        ' the first .Rows(0) access throws.
        Dim dt As DataTable = CType(p_modelState.HashTable("DataTable"), DataTable)
        Dim newEmail As EmailSend = New EmailSend
        Dim subjectFieldName As String = CAIRS.Common.Schema.View.EmailLoggingWithCount.Fields.EmailSubject.ToString
        Dim bodyFieldName As String = CAIRS.Common.Schema.View.EmailLoggingWithCount.Fields.EmailBody.ToString
        Dim toAddressFieldName As String = CAIRS.Common.Schema.View.EmailLoggingWithCount.Fields.ToAddress.ToString
        Dim emailLoggingFieldName As String = CAIRS.Common.Schema.View.EmailLoggingWithCount.Fields.SendStatusCode.ToString
        Dim fromAddressFieldName As String = CAIRS.Common.Schema.View.EmailLoggingWithCount.Fields.FromAddress.ToString
        Dim successfulSendString As String = CAIRS.Common.Schema.View.EmailLoggingWithCount.Fields.SendToSuccess.ToString
        Dim failedSendString As String = CAIRS.Common.Schema.View.EmailLoggingWithCount.Fields.SendToFailed.ToString

        With dt
            newEmail.EMAIL_SUBJECT = Utilities.StringManip.ObjectToString(.Rows(0)(subjectFieldName))
            newEmail.EMAIL_BODY = Utilities.StringManip.ObjectToString(.Rows(0)(bodyFieldName))
            ' The stored body is always sent as HTML.
            newEmail.IsBodyHtml = True
            newEmail.TO_ADDRESS_STRING = Utilities.StringManip.ObjectToString(.Rows(0)(toAddressFieldName))
            newEmail.FROM_ADDRESS_STRING = Utilities.StringManip.ObjectToString(.Rows(0)(fromAddressFieldName))
            ' Seeded from the logged success list before sending, then read back into the row
            ' after SendEmail.
            newEmail.SEND_TO_SUCCESS = Utilities.StringManip.ObjectToString(.Rows(0)(successfulSendString))

            'get attachements
            Dim attachmentGUID As Guid = CType(.Rows(0)("GUID"), Guid)
            Dim emailAttachmentData As DataSet = New DataSet
            Dim DOH As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
            Dim Cmd As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(DOH)
            Dim EA As CAIRS.Common.Schema.EmailAttachment = New CAIRS.Common.Schema.EmailAttachment
            Cmd.AddRawSQLText(DAOHelper.SelectStar(EA.DBFields))
            Cmd.AddRawSQLText(" FROM " & EA.TableName)
            Cmd.AddRawSQLText(" WHERE ")
            Cmd.AddSQLExpression(CAIRS.Common.Schema.EmailAttachment.Fields.EmailLogGuid.ToString, "=", attachmentGUID, DbType.Guid)
            Try
                ' An exception from this query is swallowed, so the email is still sent with
                ' whatever the DataSet holds, which is no attachments if no table was added.
                DOH.FillDataset(emailAttachmentData, Cmd.BuildDbCommand(True))
            Catch ex As Exception
                Dim b As String = ex.Message
            End Try

            'add attachments from emailAttachmentData
            If emailAttachmentData Is Nothing = False AndAlso emailAttachmentData.Tables.Count > 0 AndAlso emailAttachmentData.Tables(0).Rows.Count >= 0 Then
                For Each attachmentRow As DataRow In emailAttachmentData.Tables(0).Rows
                    ' Rows whose AttachmentBytes is null are skipped rather than attached as empty
                    ' files.
                    If attachmentRow(CAIRS.Common.Schema.EmailAttachment.Fields.AttachmentBytes.ToString) Is DBNull.Value = False Then
                        Dim attachmentData As Byte() = CType(attachmentRow(CAIRS.Common.Schema.EmailAttachment.Fields.AttachmentBytes.ToString), Byte())
                        Dim attachmentName As String = Utilities.StringManip.ObjectToString(attachmentRow(CAIRS.Common.Schema.EmailAttachment.Fields.File_Name.ToString))
                        newEmail.AddAttachment(New EmailSend.EmailAttachmentHelper(attachmentData, attachmentName))
                    End If
                Next
            End If

            newEmail.LOG_FAILURE = False
            ' The status column gets Resend_Successful or Resend_Failed from SendEmail's Boolean
            ' result.
            If newEmail.SendEmail Then
                .Rows(0)(emailLoggingFieldName) = Global.Unique.DTO.Table.EmailLogging.EmailResendStatus.Resend_Successful
            Else
                .Rows(0)(emailLoggingFieldName) = Global.Unique.DTO.Table.EmailLogging.EmailResendStatus.Resend_Failed
            End If

            .Rows(0)(toAddressFieldName) = newEmail.SEND_TO_FAILED
            ' Recipient outcomes from this send replace the logged ones, so the saved row records
            ' the latest attempt.
            .Rows(0)(successfulSendString) = newEmail.SEND_TO_SUCCESS
            .Rows(0)(failedSendString) = newEmail.SEND_TO_FAILED
        End With

        'Do the update ourselves since we do not want to fire DoUpdate
        MyBase.DoUpdateWithoutDisplay(dt, Nothing)
    End Sub

#End Region

End Class
