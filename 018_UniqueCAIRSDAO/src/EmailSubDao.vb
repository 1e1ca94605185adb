Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch
Imports OpenPop.Pop3

''' <summary>
''' Configures the generic record handler for e-mail send-to list records: display name, parent
''' link field, schema and insert/update display.
''' </summary>
Public Class CustomerCodeEmailSendTo
Inherits DAOBase

    Shared m_actionClass As Common.Actions.CustomerCodeEmailSendTo

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Runs as the argument to MyBase.New, so it executes before the base constructor. Each
    ''' construction replaces the shared action instance, so all instances share the most
    ''' recently created one.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.CustomerCodeEmailSendTo
        Dim helper As DAOBaseHelper = _
           New DAOBaseHelper(m_actionClass, "Email Send To List")
        Dim itemList As New Common.Display.Keys.CustomerCodeEmailSendTo.DisplayList
        helper.ParentGuidFieldName = itemList.ParentGUIDFieldName
        helper.SourceSchema = New Common.Schema.CustomerCodeEmailSendTo
        With helper
            .Displays.InsertUpdate = "CustomerCodeEmailSendTo.InsertUpdate"
            .Displays.ListClass = itemList
        End With
        Return helper
    End Function
End Class
Public Class EmailWorkNoteSync

    Shared Started As Boolean = False
    Shared Running As Boolean = False
    ''' <summary>
    ''' UIDs already downloaded in this process. The list lives only as long as the process, so
    ''' after a restart every message on the server is fetched again. Entries are only ever
    ''' added.
    ''' </summary>
    Shared seenIds As New List(Of String)
    Public Shared Sub StartEmailSync()
    End Sub
    Private Shared Sub Start()
    End Sub
    Public Shared Sub StopEmailSync()
        Started = False
    End Sub

    Private Shared Sub SyncEmails()

        Dim workOrderDto As New EmailDto.WorkOrder(Guid.Empty)
        Dim workOrders = workOrderDto.OpenWorkOrders

        ' Mail is fetched before the open-order check. Messages fetched here are marked as
        ' seen even when no work orders are open, so they are not fetched again in this
        ' process.
        Dim FetchedEmails = FetchUnseenMessages("pop.gmail.com", 995, True, "sync@mail.example", "PASSWORD_PLACEHOLDER")
        If FetchedEmails Is Nothing OrElse FetchedEmails.Count = 0 Then
            Exit Sub
        End If
        'we only need emails for the workOrders.
        'We are able to check a list of all of the open work orders, and to find the work order for the email
        If workOrders.Count = 0 Then
            Exit Sub
        End If

        Dim body As String = ""

        For Each workOrder In workOrders

            For Each email In FetchedEmails

                ' The match is a case-sensitive substring test. One message can become a note
                ' on several orders, and order number "12" also matches a subject containing
                ' "123".
                If email.Headers.Subject Is Nothing OrElse Not email.Headers.Subject.Contains(workOrder.OrderNumber) Then
                    Continue For
                End If
                body = ""
                Dim messageBody = email.FindFirstPlainTextVersion()
                If messageBody IsNot Nothing Then

                    body = ConvertBody(messageBody.Body)

                End If
                EmailDto.WorkNote.AddWorkNote(workOrder.GUID, email.Headers.Subject, body, email.Headers.From.Address)
            Next
        Next


    End Sub
    ''' <summary>
    ''' The plain-text part is decoded as UTF-8 whatever charset the message declares.
    ''' </summary>
    Private Shared Function ConvertBody(body As Byte()) As String

        Dim bodyString As String
        bodyString = Text.Encoding.UTF8.GetString(body, 0, body.Length)
        Return bodyString
    End Function

    ''' <summary>
    ''' Returns only messages whose UIDs were not seen before in this process. Any failure
    ''' returns Nothing, which SyncEmails treats the same as having no new mail.
    ''' </summary>
    Private Shared Function FetchUnseenMessages(hostname As String, port As Integer, useSsl As Boolean, username As String, password As String) As List(Of OpenPop.Mime.Message)
        Try
            Using client As New OpenPop.Pop3.Pop3Client()

                ' Connect to the server
                client.Connect(hostname, port, useSsl)

                ' Authenticate ourselves towards the server
                client.Authenticate(username, password)

                ' Fetch all the current uids seen
                Dim uids As List(Of String) = client.GetMessageUids()

                ' Create a list we can return with all new messages
                Dim newMessages As New List(Of OpenPop.Mime.Message)
                Dim newUids As New List(Of String)

                ' All the new messages not seen by the POP3 client      
                For i As Integer = 0 To uids.Count - 1
                    Dim currentUidOnServer As String = uids(i)

                    If Not seenIds.Contains(currentUidOnServer) Then

                        ' POP3 message numbers start at 1, while the UID list starts at 0,
                        ' hence i + 1.
                        newMessages.Add(client.GetMessage(i + 1))
                        ' UIDs are marked only after every download succeeds. If a
                        ' download fails, the call returns Nothing and no UID from this
                        ' run is marked, so the messages are fetched again next time.
                        newUids.Add(currentUidOnServer)
                    End If
                Next

                ' Return our new found messages
                seenIds.AddRange(newUids)
                Return newMessages
            End Using


        Catch ex As Exception
            Return Nothing
        End Try
    End Function
End Class

Public Class RecordOpener

    ''' <summary>
    ''' Sends a record opener notification to the user for the record guid and type
    ''' </summary>
    ''' <param name="userGuid">The user that should see the flash</param>
    ''' <param name="recordGuid">The record that needs to be opened</param>
    ''' <param name="recordType">The type of the record to open that maps to a worklist</param>
    ''' <remarks></remarks>
    Public Shared Sub OpenRecordForUser(userGuid As Guid, recordGuid As Guid, recordType As SearchCategoryDefinition.CategoryKey)

        Utilities.DistributedEvents.ServerSideSharedInstance.OnUserNotificationEvent(userGuid, "Record Opener", New RecordOpenEventArgs() With {.RecordGuid = recordGuid, .RecordType = recordType})
    End Sub

    ''' <summary>
    ''' Opens a work order for the given user and work order guid
    ''' </summary>
    ''' <param name="userGuid">The user that should see the flash</param>
    ''' <param name="recordGuid">The record to open</param>
    ''' <param name="isTroubleTicket">Determines whether the record is a trouble ticket or regular work order</param>
    ''' <remarks></remarks>
    Public Shared Sub OpenWorkOrderForUser(userGuid As Guid, recordGuid As Guid, isTroubleTicket As Boolean)
        Dim searchCategory As SearchCategoryDefinition.CategoryKey

        ' Trouble tickets and work orders are opened under different category keys.
        If isTroubleTicket Then
            searchCategory = SearchCategoryDefinition.CategoryKey.Trouble_Ticket
        Else
            searchCategory = SearchCategoryDefinition.CategoryKey.Work_Order
        End If


        OpenRecordForUser(userGuid, recordGuid, searchCategory)
    End Sub

End Class
''' <summary>
''' Configures the generic record handler for emergency response locations, in the same way as
''' the send-to list handler.
''' </summary>
Public Class BuildingEmergencyResponseLocation
Inherits DAOBase
    Shared m_actionClass As Common.Actions.BuildingEmergencyResponseLocation

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.BuildingEmergencyResponseLocation
        Dim helper As DAOBaseHelper = _
           New DAOBaseHelper(m_actionClass, "Emergency Response Location")
        Dim itemList As New Common.Display.Keys.BuildingEmergencyResponseLocation.DisplayList
        helper.ParentGuidFieldName = itemList.ParentGUIDFieldName
        helper.SourceSchema = New Common.Schema.BuildingEmergencyResponseLocation
        With helper
            .Displays.InsertUpdate = "BuildingEmergencyResponseLocation.InsertUpdate"
            .Displays.ListClass = itemList
        End With
        Return helper
    End Function

    ''' <summary>
    ''' Adds a list-all action with its own list display. Every other action key goes to base
    ''' handling.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey

            Case "BuildingEmergencyResponseLocation.LIST.All"

                DoList(p_modelState, New Common.Display.Keys.BuildingEmergencyResponseLocationList.DisplayList, True)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Returns Guid.Empty when the column is NULL or no row matches. A no-match ExecuteScalar
    ''' result of Nothing converts to Guid.Empty in the CType call. When several rows match, the
    ''' first row's value is used.
    ''' </summary>
    Public Function GetBuildEmergRespLocGuid(berlNumber As String) As Guid
        Dim dh As New DAOHelper(Nothing, Nothing)

        Dim cmd As New DAOHelper.DAOCommandBuilder(dh)
        cmd.AddRawSQLText("SELECT GUID FROM BuildingEmergencyResponseLocation WHERE ")
        cmd.AddSQLExpression(Common.Schema.BuildingEmergencyResponseLocation.Fields.Emergency_Location_Extension.ToString().Trim(), "=", berlNumber, DbType.String)

        Dim Res = dh.DB.ExecuteScalar(cmd.BuildDbCommand)

        If Res IsNot DBNull.Value Then
            Return CType(Res, Guid)
        Else
            Return Guid.Empty
        End If
    End Function

End Class
