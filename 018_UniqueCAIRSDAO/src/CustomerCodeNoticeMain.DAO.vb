' Serves customer code notice templates through the DAO base and, on a custom list action,
' assembles a funding request email into the model state's hash table. CreateNotification picks
' the recipients and loads the template named "Funding Request" along with its body. It builds an
' HTML data string from current funds and then insufficient funds, and attaches an Excel export
' except in pocket builds. The insert, select and update overrides extend the base handling so
' that the notice body table travels in the same model state as the main template record.
Imports Unique.CoreBase
Imports Unique.CoreBase.Action
Imports Unique.CoreBase.DB
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

#If Not PocketBuild Then
Imports Unique.CAIRS.Core.Business.Print
#End If
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.BillAndBalanceControl

Imports Unique.DTO.Enumeration
Imports Unique.DTO.Table
Imports Unique.Meta.Def

Public Class CustomerCodeNoticeMain
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Runs on every construction. The list is sorted by notice name, and both the insert/update
    ''' and the list displays point to the same list view.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim asHelper As New DAOBaseHelper(New Actions.CustomerCodeNoticeMain, "Customer Code Notice Templates")
        asHelper.PrimarySortField = Schema.CustomerCodeNoticeMain.Fields.Notice_Name.ToString()
        asHelper.SourceSchema = New Schema.CustomerCodeNoticeMain

        asHelper.Displays.InsertUpdate = "CustomerCodeNoticeMain.List"
        asHelper.Displays.List = "CustomerCodeNoticeMain.List"

        Return asHelper
    End Function

#Region "Manage Custom ActionKeys"

    ''' <summary>
    ''' Routes the list's create-notification key to CreateNotification and passes every other key
    ''' to the base handler. Any new custom key needs its own case here, before Case Else.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Dim key As String = p_modelState.ActionKey
        Select Case key
            Case "CustomerCodeNoticeMain.LIST.CreateNotification"
                CreateNotification(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

#End Region

#Region "Create Notice"

    ''' <summary>
    ''' Reads the customer code GUID from the hash table and writes recipients, subject, body,
    ''' attachment and data back under fixed keys. It sends nothing itself, so whatever reads this
    ''' model state must use exactly these key names.
    ''' </summary>
    Private Sub CreateNotification(ByVal p_modelState As ModelState)
        Dim customerCodeGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        ' Falls back to False when the setting is missing or is not a boolean, which selects the
        ' subscriber-list path below.
        Dim useEmailTOList As Boolean = ConvHelper.TryBoolean(SystemSettings.GetSystemSetting("Use Customer Code Email TO List"), False)

        Dim sendTO As List(Of String)
        Dim CC As List(Of String) = Nothing
        Dim BCC As List(Of String) = Nothing

        ' With the setting on, all three lists come from the customer code's Funding send-to
        ' entries, split by type. Otherwise only TO is filled, from TCOSubscriberEmails, and CC
        ' and BCC stay Nothing.
        If useEmailTOList Then
            sendTO = Unique.Framework.Email.Data.GetEmailSendToListByCustomerCodeAndTypes.EmailSentToList(customerCodeGUID, EmailSendToTypes.sent_to, Unique.DTO.Table.CustomerCodeEmailSendTo.EmailType.Funding)
            CC = Unique.Framework.Email.Data.GetEmailSendToListByCustomerCodeAndTypes.EmailSentToList(customerCodeGUID, EmailSendToTypes.CC, Unique.DTO.Table.CustomerCodeEmailSendTo.EmailType.Funding)
            BCC = Unique.Framework.Email.Data.GetEmailSendToListByCustomerCodeAndTypes.EmailSentToList(customerCodeGUID, EmailSendToTypes.BCC, Unique.DTO.Table.CustomerCodeEmailSendTo.EmailType.Funding)
        Else
            sendTO = Unique.Framework.Email.Data.GetEmailSendToListByCustomerCodeAndTypes.TCOSubscriberEmails(customerCodeGUID)
        End If

        ' The subject comes from the template record, and its GUID is the key used to find the
        ' body row.
        Dim noticeMain As DTO.Table.CustomerCodeNoticeMain.DTOBasic = GetFundingRequestMain()

        Dim noticeMainGuid As Guid = noticeMain.GUID
        Dim subject As String = noticeMain.EmailSubject
        'Get the body text from body table
        Dim body As String = GetFundingRequestBody(noticeMainGuid)

        ' noteData is passed ByRef so the current-fund HTML is written first and the
        ' insufficient-fund HTML is appended after it. Swapping the two calls changes the order of
        ' the output.
        Dim noteData As String = ""
        GetCurrentFundData(customerCodeGUID, noteData)
        GetInsufficentFundData(customerCodeGUID, noteData)

        'Attachment file
        Dim fileName As String = ""
        ' The export fills fileName through ByRef. In a pocket build the bytes are Nothing and
        ' fileName keeps its initial value.
        Dim fileData As Byte() = GetAttachmentData(customerCodeGUID, fileName)

        p_modelState.HashTable("FileAttachment_FileBytes") = fileData
        p_modelState.HashTable("FileAttachment_FileName") = fileName

        p_modelState.HashTable("EMailAddress_To") = sendTO
        p_modelState.HashTable("EMailAddress_CC") = CC
        p_modelState.HashTable("EMailAddress_BCC") = BCC
        p_modelState.HashTable("EMailSubject") = subject
        p_modelState.HashTable("EMailBody") = body

        p_modelState.HashTable("Data") = noteData
    End Sub

    ''' <summary>
    ''' Returns the first template whose notice-name field matches the text "Funding Request". The
    ''' loader is disposed when the Using block ends.
    ''' </summary>
    Private Function GetFundingRequestMain() As DTO.Table.CustomerCodeNoticeMain.DTOBasic
        Dim mainSchema As New Unique.DTO.Table.CustomerCodeNoticeMain.SchemaName

        Using relatedStrLoader As New Root.DAOCore.DAODataCommand.StandardLoadByRelatedString(Of Unique.DTO.Table.CustomerCodeNoticeMain.DTOBasic)
            relatedStrLoader.SearchStringFieldName = mainSchema.fnNoticeName(False)
            Return relatedStrLoader.TryLoadFirst("Funding Request")
        End Using
    End Function

    ''' <summary>
    ''' Finds the body row whose template GUID column refers to the given main record and returns
    ''' that row's HTML text.
    ''' </summary>
    Private Function GetFundingRequestBody(ByVal customerCodeNoticeMainGUID As Guid) As String
        Dim bodySchema As New Unique.DTO.Table.CustomerCodeNoticeBody.SchemaName
        Dim bodyDTO As DTO.Table.CustomerCodeNoticeBody.DTOBasic

        Using byGuidLoader As New Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of Unique.DTO.Table.CustomerCodeNoticeBody.DTOBasic)
            byGuidLoader.SearchGuidFieldName = bodySchema.fnNoticeTemplateGUID(False)
            bodyDTO = byGuidLoader.TryLoadFirst(customerCodeNoticeMainGUID)
        End Using

        Return bodyDTO.DocumentBodyHTML
    End Function

    ''' <summary>
    ''' In a pocket build no report is made, and attachmentFileName is left as it was passed in.
    ''' </summary>
    Private Function GetAttachmentData(customerCodeGUID As Guid, ByRef attachmentFileName As String) As Byte()

#If PocketBuild Then
        Return Nothing
#Else
        'Call dynamic funding report
        Dim fundingData As Byte() = Unique.Framework.Billing.Dynamic.Report.BuildExcelReport.ExportDynamicFundingData(m_UserPrivs.CoreUser, customerCodeGUID,
                                                                                                                       attachmentFileName)
        Return fundingData

#End If
    End Function

    ''' <summary>
    ''' Holds schema-name objects whose field-name methods supply both the DataRow column keys and
    ''' the header captions in the two report builders below.
    ''' </summary>
    Private Class QuerySchema
        Public billingCustomerCode As New Unique.DTO.Table.BillingCustomerCode.SchemaName
        Public billingRunInsufficientFunds As New Unique.DTO.Table.BillingRunInsufficientFunds.SchemaName
        Public billingPeriod As New Unique.DTO.Table.BillingPeriod.SchemaName

        Public customerCodeFunding As New Unique.DTO.View.CustomerCodeFunding.SchemaName
        Public billingRunInsufficientFundsDetails As New Unique.DTO.View.BillingRunInsufficientFundsDetails.SchemaName
    End Class

    ''' <summary>
    ''' Loads the current funds for the customer code into a DataTable. It then writes an 800px HTML
    ''' table: one header row of six captions, then one row per record in the same column order.
    ''' </summary>
    Private Sub GetCurrentFundData(ByVal customerCodeGUID As Guid, ByRef reportString As String)
        Dim sch As New QuerySchema()

        Dim dbReader As System.Data.Common.DbDataReader
        Using Select_Funds As New Unique.Framework.Billing.Dynamic.Report.SelectCurrentFunds
            dbReader = Select_Funds.OpenReader(customerCodeGUID)
        End Using

        Dim dt As New System.Data.DataTable
        dt.Load(dbReader)

        If dt.Rows.Count = 0 Then

            ' When there are no rows, the string is assigned this message rather than having text
            ' appended to it.
            reportString = "No funded programs related to this customer code was found."
        Else
            ' Header captions are the field names with each underscore turned into a space; for
            ' example, a name A_B is shown as A B.
            reportString &= "<table style = ""width: 800px;"" ><tbody><tr><td>" & Replace(sch.customerCodeFunding.fnAccountNumber(False), "_", Space(1)) & "</td>" &
                                                                                            "<td>" & Replace(sch.customerCodeFunding.fnFundedProgram(False), "_", Space(1)) & "</td>" &
                                                                                            "<td>" & Replace(sch.customerCodeFunding.fnAllotment(False), "_", Space(1)) & "</td>" &
                                                                                             "<td>" & Replace(sch.customerCodeFunding.fnAvailableAllotment(False), "_", Space(1)) & "</td>" &
                                                                                             "<td>" & Replace(sch.customerCodeFunding.fnFundingUpdatedDate(False), "_", Space(1)) & "</td>" &
                                                                                             "<td>" & Replace(sch.customerCodeFunding.fnFiscalYearName(False), "_", Space(1)) & "</td></tr>"


            ' Each cell uses the same field name as its header, so the columns stay aligned with
            ' the captions. Every value is written through ToString.
            For Each rw As DataRow In dt.Rows
                reportString &= "<tr><td>" & rw.Item(sch.customerCodeFunding.fnAccountNumber(False)).ToString & "</td>" &
                "<td>" & rw.Item(sch.customerCodeFunding.fnFundedProgram(False)).ToString & "</td>" &
                "<td>" & rw.Item(sch.customerCodeFunding.fnAllotment(False)).ToString & "</td>" &
                "<td>" & rw.Item(sch.customerCodeFunding.fnAvailableAllotment(False)).ToString & "</td>" &
                 "<td>" & rw.Item(sch.customerCodeFunding.fnFundingUpdatedDate(False)).ToString & "</td>" &
                 "<td>" & rw.Item(sch.customerCodeFunding.fnFiscalYearName(False)).ToString & "</td></tr>"
            Next
            reportString &= "</tbody></table>"
        End If

    End Sub

    ''' <summary>
    ''' Appends a spacer paragraph and then either a not-found message or a 600px table. The table
    ''' has one row per record, giving the customer code, the insufficient amount, and the billing
    ''' period start and end.
    ''' </summary>
    Private Sub GetInsufficentFundData(ByVal customerCodeGUID As Guid, ByRef reportString As String)

        Dim sch As New QuerySchema()

        Using Select_Insufficies As New Unique.Framework.Billing.Dynamic.Report.SelectInsufficentFunds
            ' The nested Using blocks dispose both the reader and the select object, including
            ' when Exit Sub leaves early on an empty result.
            Using dbReader As System.Data.Common.DbDataReader = Select_Insufficies.OpenReader(customerCodeGUID)

                Dim dt As New System.Data.DataTable
                dt.Load(dbReader)

                If dt.Rows.Count = 0 Then
                    reportString &= "<p>&nbsp;</p>" & "No insufficient fund records found."
                    Exit Sub
                Else
                    reportString &= "<p>&nbsp;</p>"
                    reportString &= "<table style = ""width: 600px;"" ><tbody><tr><td>" & Replace(sch.billingCustomerCode.fnCustomerCode(False), "_", Space(1)) & "</td>" &
                    "<td>" & Replace(sch.billingRunInsufficientFunds.fnInsufficientFunds(False), "_", Space(1)) & "</td>" &
                    "<td>" & Replace(sch.billingPeriod.fnBillingStartDate(False), "_", Space(1)) & "</td>" &
                    "<td>" & Replace(sch.billingPeriod.fnBillingEndDate(False), "_", Space(1)) & "</td></tr>"

                    For Each rw As DataRow In dt.Rows
                        reportString &= "<tr><td>" & rw.Item(sch.billingCustomerCode.fnCustomerCode(False)).ToString & "</td>" &
                                        "<td>" & rw.Item(sch.billingRunInsufficientFunds.fnInsufficientFunds(False)).ToString & "</td>" &
                                        "<td>" & rw.Item(sch.billingPeriod.fnBillingStartDate(False)).ToString & "</td>" &
                                        "<td>" & rw.Item(sch.billingPeriod.fnBillingEndDate(False)).ToString & "</td></tr>"
                    Next

                    reportString &= "</tbody></table>"

                End If

            End Using

        End Using

    End Sub

#End Region

#Region "Body"

    ''' <summary>
    ''' After the base setup, adds a table built from the notice body's schema to the model's
    ''' DataSet, so that an insert has body columns available. The DataSet must already be in the
    ''' hash table under "DataSet".
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As ModelState)
        MyBase.DoInsertBegin(p_modelState)

        Dim sch As New Schema.CustomerCodeNoticeBody
        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)

        ' Builds a command over all columns of the body table, with no filter and no display, and
        ' passes it to FillSchema.
        Dim schemaCommand As System.Data.Common.DbCommand = BuildCommandWithoutDisplay(daoHelper, sch.TableName, Nothing, 0, "*", Nothing, False)
        Dim dsResult As DataSet = p_modelState.HashTable("DataSet")
        dsResult.Tables.Add(daoHelper.FillSchema(schemaCommand, sch.TableName))

    End Sub

    ''' <summary>
    ''' After the base select, loads the notice body's DocumentBodyHTML field into the same model
    ''' state.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
        MyBase.DoSelect(p_modelState)

        Dim sch As New Schema.CustomerCodeNoticeBody
        DoSelectWithoutDisplay(p_modelState, sch, sch.Fn(Schema.CustomerCodeNoticeBody.Fields.DocumentBodyHTML))

    End Sub

    ''' <summary>
    ''' The base update of the main record runs first, and then the CustomerCodeNoticeBody data in
    ''' the same model state is written.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
        MyBase.DoUpdate(p_modelState)
        DoUpdateWithoutDisplay(p_modelState, "CustomerCodeNoticeBody", True, Nothing)
    End Sub

#End Region
End Class
