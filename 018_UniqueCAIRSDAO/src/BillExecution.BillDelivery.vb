' Handles bill delivery for billing accounts, along with a date-range query for showing all bills,
' a cached currency symbol and a delivery-ordered bill list. DeliverBill checks the distribution
' settings and the official billing system setting, then runs the dynamic delivery process, the
' classic one, or both. The classic path loads a distribution list and tries mail, email and
' folder delivery for each row in turn. DeliverBill_DoSend stamps the bill's last delivery attempt
' before it hands off to one method-specific sender. Each sender then reloads the same
' BilledHistory row and stamps its own date.
Imports Infragistics.Documents.Report
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.DTO.Billing
Imports Unique.CAIRS.Common.DTO.Billing.BillRun
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.Billing
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting.System
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.Meta
Imports Unique.CAIRS.Common.SysSettings.ValueHelper
Imports Unique.CAIRS.Core.Business
Imports Unique.Framework.Billing.Dynamic.Delivery

Partial Friend Class BillExecution
    Inherits DAOBase

#Region " Member Variable "

#End Region

#Region " Show All Bills Same Time "

    ''' <summary>
    ''' Get list of bill date range for show all bills same time
    ''' </summary>
    ''' <param name="modelState">The modelstate object</param>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	12/1/2008	Created
    ''' </history>
    Private Sub Do_GetBillDateRangeForShowAll(ByVal modelState As ModelState)
        Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmd As System.Data.Common.DbCommand
        Dim ds As DataSet
        ' ModelState.HashTable must already hold "AccountGUID", "FromDate" and "ToDate". The
        ' account value must be text that parses as a Guid, and both dates must convert with
        ' CType; otherwise this line or the next two throw before any query runs.
        Dim billingAccountGuid As Guid = New Guid(modelState.HashTable("AccountGUID").ToString())
        Dim fromDate As Date = CType(modelState.HashTable("FromDate"), Date)
        Dim toDate As Date = CType(modelState.HashTable("ToDate"), Date)

        cmd = GetBillDateRangeForShowAll(dao, billingAccountGuid, fromDate, toDate)
        ' The result comes back to the caller through the same HashTable under the "DataSet" key,
        ' not as a return value.
        ds = dao.DB.ExecuteDataSet(cmd)
        modelState.HashTable.Add("DataSet", ds)
    End Sub

    ''' <summary>
    ''' Get a dbcommand that gets the list of bill date range for show all bills same time.
    ''' </summary>
    ''' <param name="daoHelper">The dao helper</param>
    ''' <param name="billingAccountGuid">The billing account guid</param>
    ''' <param name="billFromDate">The bill from date</param>
    ''' <param name="billToDate">The bill to date</param>
    ''' <returns>The dbCommand</returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	12/1/2008	Created
    ''' </history>
    Private Function GetBillDateRangeForShowAll(ByVal daoHelper As DAOHelper, ByVal billingAccountGuid As Guid, ByVal billFromDate As Date, ByVal billToDate As Date) As System.Data.Common.DbCommand
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(daoHelper)
        Dim schBilledHistory As New Schema.BilledHistory()
        Dim schBillingAccount As New Schema.BillingAccount()

        ' DISTINCT makes several billed-history rows with the same from/to pair collapse into one
        ' date range. The join to BillingAccount lets the account filter be applied on the
        ' account's GUID column.
        cmdBuilder.AddRawSQLText(" SELECT DISTINCT ")
        cmdBuilder.AddRawSQLText(schBilledHistory.Fn(BilledHistory.Fields.Bill_From_Date))
        cmdBuilder.AddCommaToSQLText()
        cmdBuilder.AddRawSQLText(schBilledHistory.Fn(BilledHistory.Fields.Bill_To_Date))
        cmdBuilder.AddRawSQLText(" FROM " & schBilledHistory.TableName)
        cmdBuilder.AddRawSQLText(" INNER JOIN " & schBillingAccount.TableName & " ON ")
        cmdBuilder.AddRawSQLText(schBillingAccount.Fn(Schema.BillingAccount.Fields.GUID) & " = " & schBilledHistory.Fn(BilledHistory.Fields.BillingAccountGUID))

        cmdBuilder.AddRawSQLText(" WHERE ")
        ' Both date comparisons are strict. A bill whose from date equals billFromDate, or whose
        ' to date equals billToDate, is left out of the result.
        cmdBuilder.AddSQLExpression(schBilledHistory.Fn(BilledHistory.Fields.Bill_From_Date), " < ", schBilledHistory.Fn(BilledHistory.Fields.Bill_From_Date, False), billFromDate, DbType.DateTime)

        cmdBuilder.AddRawSQLText(" AND ")
        cmdBuilder.AddSQLExpression(schBilledHistory.Fn(BilledHistory.Fields.Bill_To_Date), " < ", schBilledHistory.Fn(BilledHistory.Fields.Bill_To_Date, False), billToDate, DbType.DateTime)
        cmdBuilder.AddRawSQLText(" AND ")
        cmdBuilder.AddSQLExpression(schBillingAccount.Fn(Schema.BillingAccount.Fields.GUID), " = ", schBillingAccount.Fn(Schema.BillingAccount.Fields.GUID, False), billingAccountGuid, DbType.Guid)

        Return cmdBuilder.BuildDbCommand(True)
    End Function

#End Region

#Region " Get Currency Symbol "

    ''' <summary>
    ''' Get the currency symbol
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    ''' <history>
    ''' 	5/23/2008	Created
    ''' </history>
    Private Function GetLocalCurrencySymbol() As String
        ' The setting is read only while the field is still Nothing. Once a value is loaded, later
        ' calls reuse it without another settings lookup.
        If m_currencySymbol Is Nothing Then
            Using setting As New LoadValueByName
                m_currencySymbol = setting.GetValue("Current_Currency_Symbol")
            End Using
        End If
        Return m_currencySymbol.ToString
    End Function

#End Region

#Region " List Bills By Delivery "

    ''' <summary>
    ''' Lists the bills by delivery method, ordered by account number and by the newest billing period.
    ''' </summary>
    ''' <param name="p_ModelState">The modelstate object for this call</param>
    ''' <remarks>
    ''' -CAIRS-6173 (05/09/2018) - Method created.
    ''' </remarks>
    Private Sub ListBillsByDistribution(ByVal p_modelState As ModelState)
        ' Rows are sorted by account number, then by bill to date descending. For an account with
        ' two billed periods, the later period comes first.
        MyBase.DoList(p_modelState, "BillExecution.List.BillsByDelivery", Nothing, _
             " ORDER BY " & View.BillsByDeliveryMethod.Fields.Account_Number.ToString & "," & View.BillsByDeliveryMethod.Fields.Bill_To_Date.ToString & " DESC")
    End Sub

#End Region

#Region " Deliver Bill "

    ''' <summary>
    ''' Delivers bills by the specified method(s).
    ''' </summary>
    ''' <param name="p_modelState">The modelstate object for this call</param>
    ''' <remarks>
    ''' -DSRS R50
    ''' -CAIRS-3505 (08/05/2014) - The delivery method will be captured from the billing account record.
    ''' -CAIRS-4442 (01/13/2016) - Records are now soft deleted after bills are unposted.  When distribution settings
    '''     are turned off, we've switched from using a try/catch block to handle errors on settings that are turned off
    '''     to a more acceptable if statement.
    ''' -CAIRS-6211 (04/24/2018) - Cairs now checks for Dynamic Billing System before deciding to use Classic Menus.
    ''' </remarks>
    Private Sub DeliverBill(ByVal p_modelState As ModelState)
        Dim strMethodValue As String
        Dim settings As New BillDeliverySettings()

        ' The check runs before either billing system is consulted, so nothing is delivered when
        ' every distribution option is off.
        If settings.ShouldRunBillDistribution = False Then
            Throw New UniqueException("None of the bill distribution options are turned on in system settings.  Bills will not be distributed.")
        End If
        Dim shouldRunClassic As Boolean
        Dim shouldRunDynamic As Boolean

        Using loadSetting As New Helpers.DAOCore.Setting.System.LoadValueByName
            strMethodValue = loadSetting.GetValue("Official Billing System")

            'CAIRS-6211 - 2018-04-24 - Cairs now checks for Dynamic Billing System before deciding to use Classic Menus.
            Dim ObSys As New SysSettings.ValueHelper.OfficialBillingSystem
            ' ShowClassicMenus is read from the same OfficialBillingSystem instance after
            ' ShowDynamicMenus has been given the setting value, and the two flags are
            ' independent. Both, one or neither path may run.
            shouldRunDynamic = ObSys.ShowDynamicMenus(strMethodValue)
            shouldRunClassic = ObSys.ShowClassicMenus

        End Using

        ' When both flags are set, dynamic delivery runs first. An exception from it stops the
        ' call before classic delivery starts.
        If shouldRunDynamic Then
            CESDeliveryManager.RunProcess(p_modelState, m_UserPrivs.CoreUser)
        End If
        If shouldRunClassic Then
            Me.DeliverBill_Classic(p_modelState, settings)
        End If
    End Sub

    Private Sub DeliverBill_Classic(ByVal p_modelState As ModelState, ByVal settings As BillDeliverySettings)
        Dim helpDeliver As BillsByDeliveryMethod
        Dim exError As Exception = Nothing

        ' This first log scope is created without a record count because the number of bills is
        ' not known until the distribution list is loaded. Exit Sub inside the Using still
        ' disposes it.
        Using processManager As New ServiceLogHelper(p_modelState, , True)
            If (settings.DistributeBillsToFolder) Then
                ' Old bill files and folders are cleared before the new list is loaded, and only
                ' when folder distribution is turned on.
                DeliverBill_DeleteOldBillFilesAndFolders(settings, processManager)
            End If
            helpDeliver = DeliverBill_GetDistributionList(settings, processManager)
            ' An empty or missing distribution list ends classic delivery quietly, without an
            ' error.
            If helpDeliver Is Nothing Then Exit Sub
        End Using

        ' The second log scope is sized to the row count so progress can be reported per bill.
        Using processManager As New ServiceLogHelper(p_modelState, helpDeliver.Table.Rows.Count, True)
            processManager.UpdateMessage("Delivering bills")

            For Each objRow As DataRow In helpDeliver.Table.Rows
                ' This runs once for every row before any delivery work is done on that row.
                Meta.Process.DbPause.CheckPauseOrShutdown()

                Try
                    ' Setting CurrentRow makes helpDeliver.Values read from this row in every call
                    ' below. The three methods are tried in a fixed order: mail, email, folder. An
                    ' exception from mail skips email and folder for that row, and
                    ' IncrementRecordNumber is not called for it.
                    helpDeliver.CurrentRow = objRow
                    DeliverBill_CheckAndSendIfNeeded(p_modelState, helpDeliver, settings, Schema.BillingAccount.DeliveryMethod.Mail_Only, processManager)
                    DeliverBill_CheckAndSendIfNeeded(p_modelState, helpDeliver, settings, Schema.BillingAccount.DeliveryMethod.Email_Only, processManager)
                    DeliverBill_CheckAndSendIfNeeded(p_modelState, helpDeliver, settings, Schema.BillingAccount.DeliveryMethod.Folder_Only, processManager)
                    processManager.IncrementRecordNumber()

                Catch ex As System.Exception
                    ' Each failure is logged on its own through a fresh ModelState that carries
                    ' the same ActionKey. exError is overwritten each time, so only the last
                    ' failure becomes the inner exception thrown after the loop.
                    exError = New Exception("Failed to deliver bill for account, " & helpDeliver.Values.AccountNumber & ", Billing Period:  " & helpDeliver.Values.BillFromDate.ToShortDateString & " to " & helpDeliver.Values.BillToDate.ToShortDateString, ex)
                    Dim tmpModelState As New ModelState(p_modelState.ActionKey)
                    Me.LogToServiceExceptionLog(tmpModelState, exError, "DeliverBill_DoSend")
                End Try
            Next
        End Using

        ' This is raised only after every row has been attempted and the progress log scope has
        ' been disposed.
        If exError IsNot Nothing Then
            Throw New ApplicationException("One or more bills could not get delivered successfully.", exError)
        End If
    End Sub

    Private Function DeliverBill_GetDistributionList(ByVal settings As BillDeliverySettings, ByVal processManager As ServiceLogHelper) As BillsByDeliveryMethod
        Dim dataReturned As DataTable
        Dim retval As BillsByDeliveryMethod = Nothing
        processManager.UpdateMessage("Loading distribution list")
        ' The total is reset to zero while the list loads, because the row count is not known yet.
        processManager.UpdateTotalRecordsToProcess(0)

        Dim helpDeliver As New View.BillsByDeliveryMethod()
        Dim fldMail, fldEmail, fldFolder As String
        Dim lastDistributionAttempt As String
        Dim lastBillToDate As String
        Dim deliveryPreference As String
        Dim lastDeliveryAttempt As String

        fldMail = helpDeliver.Fn(Schema.View.BillsByDeliveryMethod.Fields.Mail_Delivery_Preference)
        fldEmail = helpDeliver.Fn(Schema.View.BillsByDeliveryMethod.Fields.EMail_Delivery_Preference)
        fldFolder = helpDeliver.Fn(Schema.View.BillsByDeliveryMethod.Fields.DeliverPreference_Folder)
        lastDistributionAttempt = helpDeliver.Fn(Schema.View.BillsByDeliveryMethod.Fields.Last_Delivery_Attempt_Date)
        lastBillToDate = helpDeliver.Fn(Schema.View.BillsByDeliveryMethod.Fields.Bill_To_Date)
        deliveryPreference = helpDeliver.Fn(Schema.View.BillsByDeliveryMethod.Fields.DeliveryPreference)
        lastDeliveryAttempt = helpDeliver.Fn(Schema.View.BillsByDeliveryMethod.Fields.Last_Delivery_Attempt_Date)

        ' A row matches when it has no last delivery attempt date yet. When folder delivery
        ' is off, a row also matches when neither its mail nor its email preference is "do not
        ' send".
        Dim grpOr As New Group(SearchOperator.OR)
        grpOr.AddItemToSearch(New Item(lastDeliveryAttempt, " IS ", DBNull.Value, DbType.Date))

        ' The extra group is added only when folder delivery is off. Example: with folder delivery
        ' off, a row that already has an attempt date is selected again only if both mail and
        ' email preferences differ from Do_Not_Send_the_Bill. With folder delivery on, every row
        ' that already has an attempt date is left out.
        If settings.DistributeBillsToFolder = False Then
            Dim grpAnd As New Group(SearchOperator.AND)
            grpAnd.AddItemToSearch(New Item(fldMail, "<>", CByte(Schema.BillingAccount.DeliveryOption.Do_Not_Send_the_Bill), DbType.Byte))
            grpAnd.AddItemToSearch(New Item(fldEmail, "<>", CByte(Schema.BillingAccount.DeliveryOption.Do_Not_Send_the_Bill), DbType.Byte))
            grpOr.AddGroupToSearch(grpAnd)
        End If

        ' Rows are ordered by account number, so bills for the same account are delivered next to
        ' each other. The unqualified column name from Fn(..., False) is used in the ORDER BY
        ' text.
        dataReturned = MyBase.DoSelectWithoutDisplay(helpDeliver.ViewName, grpOr, False, String.Format("order by {0}", helpDeliver.Fn(View.BillsByDeliveryMethod.Fields.Account_Number, False)))

        ' Returning Nothing for both a null table and an empty one lets the caller use one check
        ' to stop.
        If dataReturned Is Nothing OrElse dataReturned.Rows.Count <= 0 Then
            Return Nothing
        End If

        retval = New BillsByDeliveryMethod(helpDeliver, dataReturned)

        Return retval
    End Function

    Private Sub DeliverBill_CheckAndSendIfNeeded(ByVal p_modelState As ModelState, _
            ByVal helpDeliver As BillsByDeliveryMethod, _
            ByVal settings As BillDeliverySettings, _
            ByVal deliveryMethod As Schema.BillingAccount.DeliveryMethod, _
            ByVal processManager As ServiceLogHelper)

        Dim deliveryOption As Schema.BillingAccount.DeliveryOption

        ' A send needs three things to hold: the system setting for this method is on, the
        ' account's preference for this method is not Do_Not_Send_the_Bill, and no delivered date
        ' is recorded for this method yet. If any one fails, the method is skipped silently.
        deliveryOption = helpDeliver.Values.DeliveryPreference(deliveryMethod)
        If settings(deliveryMethod) = True AndAlso deliveryOption <> Schema.BillingAccount.DeliveryOption.Do_Not_Send_the_Bill Then
            If helpDeliver.Values.DateDelivered(deliveryMethod).HasValue = False Then
                DeliverBill_DoSend(p_modelState, helpDeliver, deliveryMethod, deliveryOption, settings, processManager)
            End If
        End If
    End Sub
    ''' <summary>
    ''' This method takes all of the necessary paramters and does the actual bill distribution.
    ''' </summary>
    ''' <param name="p_modelState">The modelstate object for this call.</param>
    ''' <param name="helpDeliver">The BillsByDeliveryMethod View object.</param>
    ''' <param name="method">The Delivery Method for the current bill being created.</param>
    ''' <param name="deliveryOption">The Delivery Option for the bill being created.</param>
    ''' <remarks>
    '''	-CAIRS-2031 - 08/11/2011 - Added code to explicitly set the LastDeliveryAttemptDate
    '''	-CAIRS-2237 - 11/08/2011 - Added code to handle the landscape settings for the PDF Report
    '''	-CAIRS-3505 (08/05/2014) - The delivery method will be captured from the billing account record.
    '''	-CAIRS-4442 (01/13/2016) - Replaced the dao call to get bills by distribution with the dao.call for 
    '''		the billedHistory table.
    ''' </remarks>
    Private Sub DeliverBill_DoSend(ByVal p_modelState As ModelState, ByVal helpDeliver As BillsByDeliveryMethod, ByVal method As Schema.BillingAccount.DeliveryMethod, _
            ByVal deliveryOption As Schema.BillingAccount.DeliveryOption, _
            ByVal settings As BillDeliverySettings, _
            ByVal processManager As ServiceLogHelper)
        Dim billingAccountGuid As Guid
        Dim billedHistoryGuid As Guid
        Dim searchBilledHistory As Item
        Dim dataBilledHistory As DataTable
        Dim helpHist As History
        Dim schBilledHistory As New BilledHistory()
        Dim objReport As BillExportManager

        ' This repeats the caller's preference check, so a direct call with Do_Not_Send_the_Bill
        ' does nothing.
        If (deliveryOption = Schema.BillingAccount.DeliveryOption.Do_Not_Send_the_Bill) Then
            Return
            'These bills are not distributed here; their delivery is handled by 'CESDeliveryManager' instead.
        End If
        billingAccountGuid = helpDeliver.Values.BillingAccountGUID
        billedHistoryGuid = helpDeliver.Values.BilledHistoryGUID

        ' The method name loses its "_Only" suffix for the message. For example, Email_Only is
        ' shown as "Email".
        processManager.UpdateMessage("Preparing to deliver bills by " & Replace(method.ToString, "_Only", String.Empty))

        ' The billed history row is loaded by its own GUID, taken from the distribution row,
        ' rather than by account.
        searchBilledHistory = New Item(schBilledHistory.Fn(BilledHistory.Fields.GUID, False), "=", billedHistoryGuid, System.Data.DbType.Guid)
        dataBilledHistory = MyBase.DoSelectWithoutDisplay(schBilledHistory.TableName, searchBilledHistory, False)
        helpHist = New History(schBilledHistory, dataBilledHistory)

        ' A missing billed history row throws here. The caller catches it, logs it, and moves on
        ' to the next bill.
        If helpHist.SetCurrentRowToFirstRow() = False Then
            processManager.UpdateMessage("Failed to load bill.  Billed History GUID = " & billedHistoryGuid.ToString())
            Throw New ApplicationException("Related bill could not be loaded from the database for account, " & helpDeliver.Values.AccountNumber & ".")
        End If
        ' The attempt date is saved before anything is sent. A bill whose sending later fails
        ' still counts as attempted, so the IS NULL test in DeliverBill_GetDistributionList no
        ' longer matches it on that basis.
        helpHist.LastDeliveryAttemptDate = Now

        MyBase.DoUpdateWithoutDisplay(dataBilledHistory)

        ' A new export manager is built for each method call, so orientation changes made by one
        ' sender do not carry over to the next method. CBool and CInt throw if a setting is
        ' missing or not convertible.
        objReport = New BillExportManager(helpDeliver, Me)
        objReport.LandscapeOrientation = CBool(SystemSettings.GetSystemSetting("Default PDF to Landscape"))
        objReport.LandscapeDataWidth = CInt(SystemSettings.GetSystemSetting("PDF Landscape Width"))
        objReport.PortraitDataWidth = CInt(SystemSettings.GetSystemSetting("PDF Portrait Width"))
        If method = Schema.BillingAccount.DeliveryMethod.Email_Only Then
            ' The BillManager is created only for email delivery and is disposed as soon as the
            ' email sender returns.
            Using objBillManager As New BillManager(p_modelState, m_UserPrivs, Nothing)
                DeliverBill_DoSend_ByEmail(objBillManager, deliveryOption, helpDeliver, objReport, helpHist, searchBilledHistory)
            End Using
        ElseIf method = Schema.BillingAccount.DeliveryMethod.Mail_Only Then
            DeliverBill_DoSend_ByMail(deliveryOption, helpDeliver, objReport, helpHist, searchBilledHistory)
        ElseIf method = Schema.BillingAccount.DeliveryMethod.Folder_Only Then
            DeliverBill_DoSend_ToFolder(deliveryOption, helpDeliver, objReport, helpHist, searchBilledHistory, settings)
        Else
            Throw New ArgumentOutOfRangeException("method", method.ToString, "The only valid arguments are Mail Only and Email Only")
        End If

    End Sub

    Private Sub DeliverBill_DoSend_ByMail(ByVal deliveryOption As Schema.BillingAccount.DeliveryOption, _
            ByVal helpDeliver As BillsByDeliveryMethod, ByVal objReport As BillExportManager, _
            ByVal helpHist As History, ByVal searchBilledHistory As Item)
        Dim accountNumber As String
        Dim billingAccountGuid As Guid
        Dim billingPeriod As String
        Dim dataBilledHistory As DataTable

        Dim objMailingLabelReportGeneratorSettings As ReportGenerationSettings

        accountNumber = helpDeliver.Values.AccountNumber
        billingAccountGuid = helpDeliver.Values.BillingAccountGUID
        ' The billing period text is used in the printed notice.
        billingPeriod = BillingPeriodText(helpDeliver)

        ' Check to see if we need to create a mailing label report.
        objMailingLabelReportGeneratorSettings = New ReportGenerationSettings()
        ' Report generation settings are loaded per account and account type. Nothing is printed,
        ' and DateMailed is not stamped, unless printing of the mailed PDF is turned on.
        objMailingLabelReportGeneratorSettings.LoadSettings(billingAccountGuid, helpDeliver.Values.AccountType)
        objMailingLabelReportGeneratorSettings.HelperBillRecord = helpDeliver

        If objMailingLabelReportGeneratorSettings.DeliverMailedReportPDFToPrinter = True Then
            ' Print the report
            If deliveryOption = Schema.BillingAccount.DeliveryOption.Send_to_the_Account_Owner_ Then
                objReport.LandscapeOrientation = False
                objReport.LandscapeDataWidth = CInt(SystemSettings.GetSystemSetting("PDF Landscape Width"))
                objReport.PortraitDataWidth = CInt(SystemSettings.GetSystemSetting("PDF Portrait Width"))
                Dim objPrintManager As New UniquePrintManager(objReport.ExportToReportObject(True))
                objPrintManager.Print(Nothing)
            ElseIf deliveryOption = Schema.BillingAccount.DeliveryOption.Email_to_the_Account_Owner_ Then
                Dim objExportBase As UniqueExportBase
                objExportBase = New UniqueExportBase("Billing Notice for " & billingPeriod, UniqueExportBase.ExportOption.Printout)
                objExportBase.LandscapeOrientation = False
                objExportBase.LandscapeDataWidth = CInt(SystemSettings.GetSystemSetting("PDF Landscape Width"))
                objExportBase.PortraitDataWidth = CInt(SystemSettings.GetSystemSetting("PDF Portrait Width"))
                Dim lstExportableObjects As New List(Of ExportableBaseObject)

                lstExportableObjects.Add(New PlainTextExportObject("The bill for the billing period, " & billingPeriod & ", account, " & accountNumber & ", has been processed.", "Bill Notification"))

                Dim objPrintManager As New UniquePrintManager(objExportBase.ExportToPDFReportObject(lstExportableObjects))
                objPrintManager.Print(Nothing)
            Else
                Throw New ApplicationException("Unknown delivery option.  Unable to process bill delivery.")
            End If

            ' Update the billed history record with the print date.
            dataBilledHistory = MyBase.DoSelectWithoutDisplay(helpHist.SchemaRef.TableName, searchBilledHistory, False)
            helpHist.Table = dataBilledHistory
            helpHist.SetCurrentRowToFirstRow()
            helpHist.DateMailed = Now

            MyBase.DoUpdateWithoutDisplay(dataBilledHistory)
        End If

    End Sub

    Private Sub DeliverBill_DoSend_ByEmail(ByVal emailManager As BillManager, _
            ByVal deliveryOption As Schema.BillingAccount.DeliveryOption, _
            ByVal helpDeliver As BillsByDeliveryMethod, ByVal objReport As BillExportManager, _
            ByVal helpHist As History, ByVal searchBilledHistory As Item)
        Dim accountGuid As Guid
        Dim billedHistoryGuid As Guid
        Dim accountNumber As String
        Dim billingPeriod As String
        Dim dataBilledHistory As DataTable

        accountGuid = helpDeliver.Values.BillingAccountGUID
        billedHistoryGuid = helpDeliver.Values.BilledHistoryGUID
        accountNumber = helpDeliver.Values.AccountNumber
        billingPeriod = BillingPeriodText(helpDeliver)

        ' Send_to_the_Account_Owner_ emails the PDF bill to the account's address list.
        ' Email_to_the_Account_Owner_ hands off to EmailAccountOwners for a notification. Any
        ' other option throws before the emailed date is stamped.
        If deliveryOption = Schema.BillingAccount.DeliveryOption.Send_to_the_Account_Owner_ Then
            Dim strEmailListTo As String
            Dim bytesPDF As Byte()
            Dim objEmail As EmailSend
            Dim fileName As String
            Dim emailBody As String

            strEmailListTo = emailManager.GetEmailListForAccount(accountGuid, Nothing)
            ' An account with no email addresses fails here, before the PDF is built.
            If strEmailListTo = String.Empty Then Throw New ApplicationException("No email addresses available for account, " & accountNumber & ".  Unable to email bill.")

            bytesPDF = New Byte() {}
            ' This inner test always matches inside this branch, so the PDF is always exported
            ' here. The empty array set above only matters if the export returns no bytes.
            If deliveryOption = Schema.BillingAccount.DeliveryOption.Send_to_the_Account_Owner_ Then
                bytesPDF = objReport.ExportToPDFBytes()
            End If

            objEmail = New EmailSend()
            objEmail.EMAIL_SUBJECT = "Bill for period " & billingPeriod
            objEmail.TO_ADDRESS_STRING = strEmailListTo
            emailBody = "The bill for the billing period " & billingPeriod & ", and for account, " & accountNumber
            ' The body ending depends on whether there is an attachment. Example: with a PDF, the
            ' text reads "The bill for the billing period P, and for account, A,  is contained in
            ' the attached document." Without one, it ends with ",  has been processed."
            If bytesPDF.Length > 0 Then
                fileName = BillFileName(helpDeliver)
                objEmail.AddAttachment(New EmailSend.EmailAttachmentHelper(bytesPDF, fileName))

                objEmail.EMAIL_BODY = emailBody & ",  is contained in the attached document."
            Else
                objEmail.EMAIL_BODY = emailBody & ",  has been processed."
            End If

            ' A failed send throws, so DateEMailed below is stamped only after a successful send
            ' or notification.
            If objEmail.SendEmail() = False Then Throw New ApplicationException("Failed to email bill for account, " & accountNumber)
        ElseIf deliveryOption = Schema.BillingAccount.DeliveryOption.Email_to_the_Account_Owner_ Then
            If emailManager.EmailAccountOwners(accountGuid) = False Then
                Throw New ApplicationException("Failed to email bill notification for account, " & accountNumber)
            End If
        Else
            Throw New ApplicationException("Unknown delivery option.  Unable to process bill delivery.")
        End If

        ' Update the billed history record with the email date.
        dataBilledHistory = MyBase.DoSelectWithoutDisplay(helpHist.SchemaRef.TableName, searchBilledHistory, False)
        helpHist.Table = dataBilledHistory
        helpHist.SetCurrentRowToFirstRow()
        helpHist.DateEMailed = Now

        MyBase.DoUpdateWithoutDisplay(dataBilledHistory)
    End Sub

    ''' <summary>
    ''' Add one or more files to the network drive
    ''' </summary>
    ''' <param name="deliveryOption">The Delivery Option kind.</param>
    ''' <param name="helpDeliver">The BillsByDeliveryMethod View object.</param>
    ''' <param name="objReport">The BillExportManager object for exporting data.</param>
    ''' <param name="helpHist"> The History object.</param>
    ''' <param name="searchBilledHistory">An Item object that creates a where clause condition.</param>
    ''' <param name="settings">The system settings</param>
    ''' <remarks>
    ''' - CAIRS-1607 - 04/07/2011 - Added code for error handling.
    ''' -CAIRS-2237 - 11/08/2011 - Added code to add the CSV reports to a new combined bill file
    '''		in XLSX format. 
    ''' -CAIRS-5284 (02/17/2017) - Allow for an external file name for all exports.
    ''' </remarks>
    Private Sub DeliverBill_DoSend_ToFolder(ByVal deliveryOption As Schema.BillingAccount.DeliveryOption, ByVal helpDeliver As BillsByDeliveryMethod, ByVal objReport As BillExportManager, ByVal helpHist As History, ByVal searchBilledHistory As Item, ByVal settings As BillDeliverySettings)
        Dim billingAccountGuid As Guid
        Dim billedHistoryGuid As Guid
        Dim dataBilledHistory As DataTable
        Dim objReportGenerationSettings As ReportGenerationSettings

        billingAccountGuid = helpDeliver.Values.BillingAccountGUID
        billedHistoryGuid = helpDeliver.Values.BilledHistoryGUID

        ' Check to see if we need to create any xls reports (call detail, account summary) for this account.
        objReportGenerationSettings = New ReportGenerationSettings()
        ' These per-account settings decide which of the optional folder exports below are
        ' produced.
        objReportGenerationSettings.LoadSettings(billingAccountGuid, helpDeliver.Values.AccountType)
        objReportGenerationSettings.HelperBillRecord = helpDeliver

        ' CAIRS-5284 (02/17/2017) - Allow for an external file name for all exports.
        If objReportGenerationSettings.DeliverMailedReportPDFToFile = True Then
            ' The orientation is forced to portrait only for this PDF. The Finally block restores
            ' it even if Publish throws, so the later exports see the original orientation.
            Dim blnOriginalLandscapeOrientation As Boolean = objReport.LandscapeOrientation
            Dim strModFileName As String

            Try
                objReport.LandscapeOrientation = False
                ' The output path comes from DeliverBill__GetBillFileName, with "Billing
                ' Report.PDF" passed as the default name.
                strModFileName = DeliverBill__GetBillFileName(helpDeliver, settings, "Billing Report.PDF")
                Dim objPDFReportObject As Report = objReport.ExportToReportObject(False)

                objPDFReportObject.Publish(strModFileName, FileFormat.PDF)
            Finally
                objReport.LandscapeOrientation = blnOriginalLandscapeOrientation
            End Try
        End If

        If objReportGenerationSettings.DeliverCallDetailXLS = True Then
            DeliverBill_DoSend_ToFolder_CallRecordDetailXLS(objReport, settings, helpDeliver)
        End If

        If objReportGenerationSettings.DeliverAccountSummaryXLS = True Then
            DeliverBill_DoSend_ToFolder_AccountSummary(objReport, settings, helpDeliver)
        End If

        If objReportGenerationSettings.DeliverCallDetailTabDelimited = True Then
            DeliverBill_DoSend_ToFolder_CallRecordDetailTabDelimited(objReport, settings, helpDeliver, objReportGenerationSettings)
        End If

        If objReportGenerationSettings.DeliverOneTimeChargesTabDelimited Then
            DeliverBill_DoSend_ToFolder_OneTimeChargesTabDelimited(objReport, settings, helpDeliver, objReportGenerationSettings)
        End If

        If objReportGenerationSettings.DeliverRecurringChargesTabDelimited Then
            DeliverBill_DoSend_ToFolder_RecurringChargesTabDelimited(objReport, settings, helpDeliver, objReportGenerationSettings)
        End If

        ' The alternate and configured billing reports are always called. They apply their own
        ' selection rules instead of the flags above.
        DeliverBill_DoSend_ToFolder_CreateAlternateReports(deliveryOption, helpDeliver, settings)

        DeliverBill_DoSend_ToFolder_CreateConfiguredBillingReport(deliveryOption, helpDeliver, settings)

        If objReportGenerationSettings.DeliverBillXml Then
            DeliverBill_DoSend_To_Folder_Xml(objReport, settings, helpDeliver)
        End If

        If objReportGenerationSettings.DeliverCombinedBillXLS Then
            DeliverBill_DoSend_ToFolder_CreateCombinedBillXLSX(objReport, settings, helpDeliver)
        End If


        ' Update the billed history record with the copy date.
        dataBilledHistory = MyBase.DoSelectWithoutDisplay(helpHist.SchemaRef.TableName, searchBilledHistory, False)
        helpHist.Table = dataBilledHistory
        helpHist.SetCurrentRowToFirstRow()
        helpHist.DateCopied = Now

        MyBase.DoUpdateWithoutDisplay(dataBilledHistory)

    End Sub

    Private Sub DeliverBill_DoSend_ToFolder_CreateCombinedBillXLSX(ByVal objReport As BillExportManager, ByVal settings As BillDeliverySettings, ByVal helpDeliver As BillsByDeliveryMethod)

        Dim accountNumber As String
        ' Characters that are invalid in file names are replaced, so the account number can be
        ' used safely in the workbook name.
        accountNumber = Utilities.FileHelperFunctions.ReplaceInvalidCharactersInFileName(helpDeliver.Values.AccountNumber)

        Using xlsBook As New Utilities.XLSX.Workbook(accountNumber & "-Combined Bill Data", False)
            ' Create the combined bill summary worksheet.
            objReport.ExportBillSummaryToXLSX(xlsBook, helpDeliver.Values.AccountType)
            objReport.ExportNumberCircuitSummaryToXLSX(xlsBook, helpDeliver.Values.AccountType)

            ' CAIRS-2237 - 11/08/2011 - add the other reports to combined report.
            objReport.ExportOneTimeChargesToXLSX(xlsBook, helpDeliver.Values.AccountType)
            objReport.ExportRecurringChargesToXLSX(xlsBook, helpDeliver.Values.AccountType)
            objReport.ExportCallsToXLSX(xlsBook, helpDeliver.Values.AccountType)
            objReport.ExportPaymentsToXLSX(xlsBook, helpDeliver.Values.AccountType)

            objReport.ExportAdjustmentsToXLSX(xlsBook)


            ' The workbook is saved into the account's bill folder while it is still open. The
            ' Using block disposes it afterward.
            objReport.SaveXLSXWorkBook(xlsBook, DeliverBill__GetBillFolder(helpDeliver, settings))
        End Using

    End Sub

    Private Sub AddToExportListIfDataExists(ByVal lstExport As List(Of ExportableBaseObject), ByVal objExport As ExportableBaseObject)
        ' A Nothing export object is skipped, so callers can pass the result of an export that
        ' found no data without checking it first.
        If objExport Is Nothing Then Exit Sub
        lstExport.Add(objExport)
    End Sub

    ''' <summary>
    ''' Walks through the list of alternate reports and creates them individually when different criteria has been met.
    ''' </summary>
    ''' <param name="helpDeliver">The BillsByDeliveryMethod View object.</param>
    ''' <param name="settings">The BillDeliverySettings object.</param>
    ''' <remarks>
    ''' -CAIRS-2944 - 08/13/2013 - Wrote method as part of new CAIRS billing report module.
    ''' </remarks>
    Private Sub DeliverBill_DoSend_ToFolder_CreateAlternateReports(ByVal deliveryOption As Schema.BillingAccount.DeliveryOption, ByVal helpDeliver As BillsByDeliveryMethod, ByVal settings As BillDeliverySettings)
        ' Every configured report is checked against the account type, and reports whose system
        ' category does not apply to this account are skipped.
        For Each objConfig As Core.Business.Billing.Report.Config.Main In settings.ReportConfigurationList
            If DeliverBill__CreateAlternateReports_ReportIsForAccount(objConfig.MainConfig.SystemCategory, helpDeliver.Values.AccountType) = False Then
                Continue For
            End If

            Dim strCurrencySymbol As String
            Dim objCustReportGenerator As Core.Business.Billing.Report.Builder.CustomReportGenerator
            Dim newFileName As String

            ' The currency symbol is read from settings again for each applicable report; the
            ' cached GetLocalCurrencySymbol value is not used.
            Using mySetting As New Helpers.DAOCore.Setting.System.LoadValueByName
                strCurrencySymbol = mySetting.GetValue("Current_Currency_Symbol")
            End Using

            objCustReportGenerator = New Core.Business.Billing.Report.Builder.CustomReportGenerator(objConfig, strCurrencySymbol)
            Using mySetting As New Helpers.DAOCore.Setting.System.LoadValueByName
                ' Landscape output follows the "Default PDF to Landscape" setting. If that setting
                ' cannot be read as a boolean, False is used.
                objCustReportGenerator.IsLandscape = mySetting.GetValueAsBoolean("Default PDF to Landscape", False)
            End Using

            ' The report's own default file name is passed through DeliverBill__GetBillFileName,
            ' so it lands in the same place as the other folder exports.
            newFileName = DeliverBill__GetBillFileName(helpDeliver, settings, objCustReportGenerator.DefaultFileName)
            ' The report is built from the billed history GUID of the current row and written
            ' straight to the file path.
            objCustReportGenerator.BuildReportToFile(helpDeliver.Values.BilledHistoryGUID, newFileName)
        Next
    End Sub

#End Region

End Class
