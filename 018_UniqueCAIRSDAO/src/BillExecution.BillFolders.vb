' Keeps the on-disk folders for delivered bills in step with the database rows that map accounts
' and bills to those folders, and also produces a single bill report and rolls bills back. Asking
' for a bill file path first resolves the account folder, creating it or renaming it along with
' its BillingAccountFolderAssoc row. It then resolves the bill folder beneath that, creating a
' BilledHistoryFolderAssoc row and any missing directories. Cleanup routines drop association rows
' that have lost their account and delete the folders of rolled-back bills. Rollback deletes
' dependent billed-service and certification rows before the base delete runs, and rollback
' requests can be recorded with a queued status.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.Billing
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports System.IO
Imports Unique.CAIRS.Common.Helpers
Imports Unique.ExceptionHelper
Imports Unique.Meta.Process
Imports System.DirectoryServices
Imports System.Data.Common

Partial Friend Class BillExecution
    Inherits DAOBase

#Region " Member Variables "
#End Region


#Region " Delivery Support (continued) "

#Region " Delete Old Bill Files and Folders "
#Region " Manage Bill Folders "
    ''' <summary>
    ''' Deletes all billing folder association records for account whose account no longer exists.
    ''' </summary>
    Private Sub DeliverBill_DeleteOldBillFilesAndFolders_ManageBillFolders_DeleteBillsWithNoAccount( _
            ByVal settings As BillDeliverySettings, _
            ByVal processManager As Helpers.DAOCore.Log.ServiceLogHelper _
    )

        ' Only the message and a zero total are reported here, because the work is a single
        ' set-based statement rather than a per-row loop.
        processManager.UpdateMessage("Deleting associations to billing folders where the account is already deleted.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Detailed)
        processManager.UpdateTotalRecordsToProcess(0)

        ' The schema object supplies both the table name and the physical column names, so the SQL
        ' never hard-codes them.
        Dim schFolder As New BilledHistoryFolderAssoc

        Using daoHelp As New DAOHelper
            Dim sql As New DAOHelper.DAOCommandBuilder(daoHelp)
            sql.AddRawSQLText("DELETE FROM ")
            sql.AddRawSQLText(schFolder.TableName)
            sql.AddRawSQLText(" WHERE ")
            ' Builds a DELETE for every association row whose account GUID column is NULL. The IS
            ' operator with DBNull is needed because "= NULL" never matches in SQL.
            sql.AddSQLExpression(schFolder.Fn(BilledHistoryFolderAssoc.Fields.BillingAccountGUID), " IS ", DBNull.Value, DbType.Guid)

            ' The command is disposed right after execution, and the DAOHelper that owns the
            ' connection is disposed when the outer Using ends.
            Using cmd As DbCommand = sql.BuildDbCommand(True)
                daoHelp.DB.ExecuteNonQuery(cmd)
            End Using
        End Using

    End Sub


    ''' <summary>
    ''' Deletes all billing folders and their association records for rolled-back bills.
    ''' </summary>
    Private Sub DeliverBill_DeleteOldBillFilesAndFolders_ManageBillFolders_DeleteRolledBackBills( _
            ByVal settings As BillDeliverySettings, _
            ByVal processManager As Helpers.DAOCore.Log.ServiceLogHelper _
    )

        processManager.UpdateMessage("Deleting billing folders for rolled-back bills", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
        ' The total is set to -1 while the rows are still being fetched. It is then replaced
        ' either by 0, when nothing is found, or by the real row count.
        processManager.UpdateTotalRecordsToProcess(-1)

        Dim schFolder As New BilledHistoryFolderAssoc
        ' Rolled-back bills are recognised by an association row whose billed-history GUID is
        ' NULL. The account GUID and folder name are still on that row, so the folder can still be
        ' located.
        Dim sFilter As New Search.Item(schFolder.Fn(BilledHistoryFolderAssoc.Fields.BilledHistoryGUID), " IS ", DBNull.Value, DbType.Guid)
        ' The rows are fetched without a row limit so that they can be deleted in memory and
        ' written back in a single update at the end.
        Dim dtRolledBackBills As DataTable = MyBase.DoSelectWithoutDisplay(schFolder.TableName, sFilter, False, Nothing, 0, "*", Nothing, False)
        If IsDataTableWithRows(dtRolledBackBills) = False Then
            processManager.UpdateTotalRecordsToProcess(0)
            Return
        End If
        processManager.UpdateTotalRecordsToProcess(dtRolledBackBills.Rows.Count)

        For Each roRolledBackBill As DataRow In dtRolledBackBills.Rows
            ' Checking on every row lets a pause or shutdown request stop the loop between bills
            ' instead of after the whole batch.
            DbPause.CheckPauseOrShutdown()
            processManager.CurrentRecord += 1
            ' Progress is pushed only on multiples of 100, for example at rows 100, 200 and 300,
            ' so that the log store is not written once per bill.
            If processManager.CurrentRecord Mod 100 = 0 Then
                processManager.UpdateCurrentRecord(False)
            End If

            Dim accountGUID As Guid = GuidHelper.ObjectToGuid(roRolledBackBill.Item(schFolder.Fn(BilledHistoryFolderAssoc.Fields.BillingAccountGUID)))
            Dim accountSubFolderName As String = String.Empty

            Try
                ' An empty account GUID is returned for a missing account. In that case no folder
                ' path can be built, but the association row is still removed at the line below.
                If accountGUID <> Guid.Empty Then 'cannot easily obtain the base directory if account does not exist

                    ' No delivery helper is passed, so this lookup never creates a new account
                    ' folder row. It returns an empty string when the account has none, and the
                    ' disk step is then skipped.
                    accountSubFolderName = DeliverBill__GetAccountFolder(accountGUID, settings)
                    If accountSubFolderName <> String.Empty Then

                        Dim billSubFolderName As String = roRolledBackBill.Item(schFolder.Fn(BilledHistoryFolderAssoc.Fields.GUID)).ToString
                        ' The bill subfolder is the value stored in the association's GUID column,
                        ' joined beneath the account folder.
                        billSubFolderName = GetBillFolderFullPath(accountSubFolderName, billSubFolderName)

                        If Directory.Exists(billSubFolderName) Then
                            FileHelperFunctions.DelTree(billSubFolderName)
                        End If

                    End If

                End If
                ' The row is only marked for deletion here. If anything above throws, this line is
                ' skipped, the row survives the update, and it is tried again on a later run.
                roRolledBackBill.Delete()

            Catch ex As Exception
                ' Logging and continuing means one unreadable folder does not stop cleanup of the
                ' remaining bills.
                LogToServiceExceptionLog(ex, "DeleteRolledBackBills")
            End Try

        Next

        ' Writes back every row marked by Delete in the loop. Rows whose processing failed are
        ' left untouched.
        MyBase.DoUpdateWithoutDisplay(dtRolledBackBills, Nothing)
    End Sub


    ''' <summary>
    ''' Returns the full path of the account's folder, creating the distribution root, the mapping
    ''' row and the directory when needed. When no delivery helper is given and the account has no
    ''' mapping row, it returns an empty string instead of creating one.
    ''' </summary>
    Private Function DeliverBill__GetAccountFolder(ByVal billingAccountGUID As Guid, _
            ByVal settings As BillDeliverySettings, _
            Optional helpDeliver As BillsByDeliveryMethod = Nothing _
    ) As String

        ' The distribution root must exist before any account folder can be created or moved
        ' beneath it.
        If Directory.Exists(settings.BillDistributionFolderPath) = False Then
            Directory.CreateDirectory(settings.BillDistributionFolderPath)
        End If

        Dim schFolder As New BillingAccountFolderAssoc
        Dim fnBillingAccountGUID As String = schFolder.Fn(BillingAccountFolderAssoc.Fields.BillingAccountGUID)
        Dim sFilter As New Search.Item(fnBillingAccountGUID, "=", billingAccountGUID, DbType.Guid)
        ' The lookup is keyed by account, and only the first matching row is used further on.
        Dim dt As DataTable = MyBase.DoSelectWithoutDisplay(schFolder.TableName, sFilter, True, Nothing, 0, "*", Nothing, False)

        Dim row As DataRow, accountSubFolderName As String, accountFullFolderName As String

        If IsDataTableWithRows(dt) Then 'existing account folder
            row = dt.Rows(0)
            If helpDeliver IsNot Nothing Then
                Dim existingSubFolderName As String = row.Item(schFolder.Fn(BillingAccountFolderAssoc.Fields.Folder_Name)).ToString
                ' The expected prefix is the account number with invalid filename characters
                ' replaced. An existing name such as "1234 ~ 2" still starts with "1234", so it is
                ' kept.
                Dim rootSubFolderName As String = DeliverBill__GetAccountFolder_DefaultRootFolderName(helpDeliver.Values.AccountNumber)
                If existingSubFolderName.StartsWith(rootSubFolderName) = False Then 'Then Account number has changed, so it's time to rename the account's folder

                    Dim newSubFolderName As String = DeliverBill__GetAccountFolder_NewFolderName(helpDeliver, schFolder)
                    ' The database row is changed only when the directory move succeeds, so the
                    ' stored name and the folder on disk stay in agreement.
                    Dim renamed As Boolean = TryRenameAccountFolder(existingSubFolderName, newSubFolderName, settings)
                    If renamed Then 'If false then we failed to rename
                        row.Item(schFolder.Fn(BillingAccountFolderAssoc.Fields.Folder_Name)) = newSubFolderName
                        MyBase.DoUpdateWithoutDisplay(dt, Nothing)
                    End If
                End If
            End If
        Else 'Need to create an account folder
            ' Without a delivery helper there is no account number to build a name from, so the
            ' method creates nothing.
            If helpDeliver Is Nothing Then Return String.Empty

            row = dt.NewRow
            ' Each mapping row gets its own new GUID. The account GUID ties the row back to the
            ' account, and the generated name is what appears on disk.
            row.Item(schFolder.Fn(BillingAccountFolderAssoc.Fields.GUID)) = Guid.NewGuid
            row.Item(schFolder.Fn(BillingAccountFolderAssoc.Fields.BillingAccountGUID)) = billingAccountGUID
            row.Item(schFolder.Fn(BillingAccountFolderAssoc.Fields.Folder_Name)) = DeliverBill__GetAccountFolder_NewFolderName(helpDeliver, schFolder)

            dt.Rows.Add(row)
            MyBase.DoUpdateWithoutDisplay(dt, Nothing)
        End If

        accountSubFolderName = row.Item(schFolder.Fn(BillingAccountFolderAssoc.Fields.Folder_Name)).ToString
        accountFullFolderName = GetAccountFolderFullPath(accountSubFolderName, settings)

        ' The directory is checked every time, because the mapping row can exist while the folder
        ' has been removed from disk.
        If Directory.Exists(accountFullFolderName) = False Then
            Directory.CreateDirectory(accountFullFolderName)
        End If
        Return accountFullFolderName
    End Function

    ''' <summary>
    ''' Moves the account folder from its old name to its new name under the distribution root. Any
    ''' failure, such as a missing source or an existing target, is logged and reported as False
    ''' rather than thrown.
    ''' </summary>
    Private Function TryRenameAccountFolder(ByVal oldSubFolderName As String, _
            ByVal newSubFolderName As String, _
            ByVal settings As BillDeliverySettings _
    ) As Boolean
        Try
            Directory.Move(GetAccountFolderFullPath(oldSubFolderName, settings), _
                    GetAccountFolderFullPath(newSubFolderName, settings))
            Return True
        Catch ex As Exception
            LogToServiceExceptionLog(ex, "TryRenameAccountFolder - Old Folder Name = " & oldSubFolderName & "New Folder Name =" & newSubFolderName)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' An overload for delivery callers. Passing the helper through enables both the creation
    ''' branch and the rename branch of the main lookup.
    ''' </summary>
    Private Function DeliverBill__GetAccountFolder(ByVal helpDeliver As BillsByDeliveryMethod, _
            ByVal settings As BillDeliverySettings _
    ) As String
        Return DeliverBill__GetAccountFolder(helpDeliver.Values.BillingAccountGUID, settings, helpDeliver)
    End Function

    Private Function GetAccountFolderFullPath(ByVal accountSubFolderName As String, ByVal settings As BillDeliverySettings) As String
        Return FileHelperFunctions.CombinePathAndFileName(settings.BillDistributionFolderPath, accountSubFolderName)
    End Function
    ''' <summary>
    ''' Tries the sanitised account number first and then appends " ~ 0", " ~ 1" and so on up to the
    ''' maximum, which gives max + 2 candidates in all. For example, with "1234" and "1234 ~ 0"
    ''' already used, it returns "1234 ~ 1".
    ''' </summary>
    Private Function DeliverBill__GetAccountFolder_NewFolderName(ByVal helpDeliver As BillsByDeliveryMethod, ByVal schFolder As BillingAccountFolderAssoc) As String
        Dim rootFolderName As String = DeliverBill__GetAccountFolder_DefaultRootFolderName(helpDeliver.Values.AccountNumber)
        If DeliverBill__GetAccountFolder_NewFolderName_IsAvailable(rootFolderName, helpDeliver, schFolder) Then Return rootFolderName

        Dim maxRandomNumber As Integer = BillingAccountFolderAssoc.GetMaxRandomNumber
        For i As Integer = 0 To maxRandomNumber
            Dim testName As String = rootFolderName & " ~ " & i.ToString
            If DeliverBill__GetAccountFolder_NewFolderName_IsAvailable(testName, helpDeliver, schFolder) Then Return testName
        Next
        ' This is reached only when every suffixed candidate is already stored.
        Throw New ApplicationException("Failed to generate folder name for account, " & rootFolderName.ToString)
    End Function

    Private Function DeliverBill__GetAccountFolder_DefaultRootFolderName(ByVal accountNumber As String) As String
        Return FileHelperFunctions.ReplaceInvalidCharactersInFileName(accountNumber)
    End Function

    ''' <summary>
    ''' A name counts as available only when no mapping row anywhere in the table uses it. The check
    ''' does not cover folders that exist on disk without a row.
    ''' </summary>
    Private Function DeliverBill__GetAccountFolder_NewFolderName_IsAvailable(ByVal nameToTest As String, _
        ByVal helpDeliver As BillsByDeliveryMethod, _
        ByVal schFolder As BillingAccountFolderAssoc _
    ) As Boolean

        Dim fnSubFolderName As String = schFolder.Fn(BillingAccountFolderAssoc.Fields.Folder_Name)
        Dim sFilter As New Search.Item(fnSubFolderName, "=", nameToTest, DbType.String)
        Dim dt As DataTable = MyBase.DoSelectWithoutDisplay(schFolder.TableName, sFilter, False, Nothing, 0, "*", Nothing, False)

        Return IsDataTableWithRows(dt) = False
    End Function

    Private Function GetBillFolderFullPath(ByVal parentFolderWithAccount As String, ByVal billSubFolderName As String) As String
        Return FileHelperFunctions.CombinePathAndFileName(parentFolderWithAccount, billSubFolderName)
    End Function

    ''' <summary>
    ''' Returns the full path of the bill's folder inside the account folder. The account folder
    ''' lookup can create or rename that folder first. An existing row for the billed history is
    ''' reused, so generated bills that have not yet been delivered keep their folder.
    ''' </summary>
    Private Function DeliverBill__GetBillFolder(ByVal helpDeliver As BillsByDeliveryMethod, ByVal settings As BillDeliverySettings) As String
        'Determine the base directory for account
        Dim accountBaseFolder As String = DeliverBill__GetAccountFolder(helpDeliver, settings)

        Dim schFolder As New BilledHistoryFolderAssoc
        Dim fnBilledHistoryGUID As String = schFolder.Fn(BilledHistoryFolderAssoc.Fields.BilledHistoryGUID)
        Dim fnBillingAccountGUID As String = schFolder.Fn(BilledHistoryFolderAssoc.Fields.BillingAccountGUID)
        Dim billedHistoryGUID As Guid = helpDeliver.Values.BilledHistoryGUID
        Dim billingAccountGUID As Guid = helpDeliver.Values.BillingAccountGUID
        Dim sFilter As New Search.Item(fnBilledHistoryGUID, "=", billedHistoryGUID, DbType.Guid)
        Dim dt As DataTable = MyBase.DoSelectWithoutDisplay(schFolder.TableName, sFilter, True, Nothing, 0, "*", Nothing, False)

        Dim row As DataRow
        If IsDataTableWithRows(dt) Then 'already have folder for bills such as generated target bills that have not been printed/delivered yet
            row = dt.Rows(0)
        Else
            row = dt.NewRow
            row.Item(schFolder.Fn(BilledHistoryFolderAssoc.Fields.GUID)) = Guid.NewGuid
            row.Item(fnBilledHistoryGUID) = billedHistoryGUID
            row.Item(fnBillingAccountGUID) = billingAccountGUID
            ' On a new row, the GUID column set two lines above is overwritten with the generated
            ' folder name. That column is what is later read back as the subfolder name.
            row.Item(schFolder.Fn(BilledHistoryFolderAssoc.Fields.GUID)) = DeliverBill__GetBillFolder_NewFolderName(helpDeliver, schFolder)
            dt.Rows.Add(row)
            MyBase.DoUpdateWithoutDisplay(dt, Nothing)
        End If

        ' The same column is read for existing rows, so the on-disk name always comes from the
        ' stored row.
        Dim billSubFolderName As String = row.Item(schFolder.Fn(BilledHistoryFolderAssoc.Fields.GUID)).ToString
        Dim billFullFolderName As String = GetBillFolderFullPath(accountBaseFolder, billSubFolderName)

        If Directory.Exists(billFullFolderName) = False Then
            Directory.CreateDirectory(billFullFolderName)
        End If

        Return billFullFolderName
    End Function

    Private Function DeliverBill__GetBillFolder_NewFolderName(ByVal helpDeliver As BillsByDeliveryMethod, ByVal schFolder As BilledHistoryFolderAssoc) As String
        ' The name is built as "<from year> ~ FY <fiscal year> ~ MM-DD ~ MM-DD". For example, from
        ' month 3 day 5 to month 4 day 4 gives a tail of "03-05 ~ 04-04".
        Dim rootFolderName As String = helpDeliver.Values.BillFromDate.Year.ToString & " ~ " & _
                "FY " & helpDeliver.Values.FiscalYear & " ~ " & _
                FormatMonthDayNumber(helpDeliver.Values.BillFromDate.Month) & "-" & FormatMonthDayNumber(helpDeliver.Values.BillFromDate.Day) & " ~ " & _
                FormatMonthDayNumber(helpDeliver.Values.BillToDate.Month) & "-" & FormatMonthDayNumber(helpDeliver.Values.BillToDate.Day)
        ' Sanitising happens before the availability checks, so the names that are compared are
        ' the same as the names that are stored.
        rootFolderName = FileHelperFunctions.ReplaceInvalidCharactersInFileName(rootFolderName)

        If DeliverBill__GetBillFolder_NewFolderName_IsAvailable(rootFolderName, helpDeliver, schFolder) Then Return rootFolderName

        Dim maxRandomNumber As Integer = BillingAccountFolderAssoc.GetMaxRandomNumber
        ' Uses the same suffix scheme and limit as account folders, so a repeated billing period
        ' gets " ~ 0", " ~ 1" and so on.
        For i As Integer = 0 To maxRandomNumber
            Dim testName As String = rootFolderName & " ~ " & i.ToString
            If DeliverBill__GetBillFolder_NewFolderName_IsAvailable(testName, helpDeliver, schFolder) Then Return testName
        Next
        Throw New ApplicationException("Failed to generate folder name for account, " & rootFolderName.ToString)
    End Function

    ''' <summary>
    ''' Pads to two digits, so 7 becomes "07" and 12 stays "12". Month and day folder names
    ''' therefore sort correctly.
    ''' </summary>
    Private Function FormatMonthDayNumber(ByVal datePart As Integer) As String
        Return Format(datePart, "00")
    End Function

    Private Function DeliverBill__GetBillFolder_NewFolderName_IsAvailable(ByVal nameToTest As String, _
            ByVal helpDeliver As BillsByDeliveryMethod, _
            ByVal schFolder As BilledHistoryFolderAssoc _
    ) As Boolean

        ' The candidate is compared against the GUID column, because that is where new bill rows
        ' store their folder name.
        Dim fnFolder As String = schFolder.Fn(BilledHistoryFolderAssoc.Fields.GUID)
        ' The search group combines the candidate name with the account GUID, so the check is
        ' limited to that account's bill folders.
        Dim sGroup As New Search.Group
        sGroup.AddItemToSearch(New Search.Item(fnFolder, "=", nameToTest, DbType.String))
        sGroup.AddItemToSearch(New Search.Item(schFolder.Fn(BilledHistoryFolderAssoc.Fields.BillingAccountGUID), "=", helpDeliver.Values.BillingAccountGUID, DbType.Guid))

        Dim dt As DataTable = DoSelectWithoutDisplay(schFolder.TableName, sGroup, False, Nothing, 0, "*", Nothing, False, False)

        Return IsDataTableWithRows(dt) = False
    End Function


    ''' <summary>
    ''' Builds "&lt;sanitised account number&gt;-&lt;fileName&gt;" inside the bill folder. Resolving
    ''' the folder can create directories and rows, and can rename the account folder.
    ''' </summary>
    Private Function DeliverBill__GetBillFileName(ByVal helpDeliver As BillsByDeliveryMethod, ByVal settings As BillDeliverySettings, ByVal fileName As String) As String
        Dim accountNumber As String = FileHelperFunctions.ReplaceInvalidCharactersInFileName(helpDeliver.Values.AccountNumber)
        Dim billFolderFullPath As String = DeliverBill__GetBillFolder(helpDeliver, settings)
        Dim fullBillPath As String = FileHelperFunctions.CombinePathAndFileName(billFolderFullPath, accountNumber & "-" & fileName)

        ' A leftover file is removed so that the caller writes to a path that does not yet exist.
        If File.Exists(fullBillPath) Then File.Delete(fullBillPath) 'shouldn't exist
        Return fullBillPath
    End Function


#End Region


#End Region
#End Region

    ''' <summary>
    ''' Produces report bytes and a file name for one bill and returns both through the model
    ''' state's HashTable. An overlay preview yields XPS, and a normal bill yields PDF.
    ''' </summary>
    Private Sub Do_GetReportAsPDF(ByVal p_modelState As Utilities.ModelState)
        Dim schBillsByDeliveryMethod As New View.BillsByDeliveryMethod()
        Dim billGUID As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        'Determine if the operation being performed is a generate Overlay Preview
        If p_modelState.HashTable("IsBillOverlayPreview") IsNot Nothing AndAlso _
           CBool(p_modelState.HashTable("IsBillOverlayPreview")) = True Then
            ' The flag is a member field and is only ever set to True here. Later steps in this
            ' method test the field rather than the HashTable entry.
            Me.m_isOverlayPreview = True
        End If

        If Me.m_isOverlayPreview = True Then
            ' In preview mode the overlay GUID must be present and parse as a GUID, otherwise the
            ' constructor throws.
            Me.m_overlayGUID = New Guid(p_modelState.HashTable("BillOverlayGUID").ToString())
        End If

        'Find the Specific Bill for the given GUID for this bill.
        Dim sFilter As New Search.Item(schBillsByDeliveryMethod.Fn(View.BillsByDeliveryMethod.Fields.BilledHistoryGUID), "=", billGUID, DbType.Guid)
        ' The bill is looked up by billed-history GUID in the delivery view. Its first row drives
        ' the export when not in preview mode.
        Dim dt As DataTable = MyBase.DoSelectWithoutDisplay(schBillsByDeliveryMethod.ViewName, sFilter, True, Nothing, 0, "*", Nothing, False)

        'N.B. Even if we are previewing an Overlay, the bill record must exist, because there is no overlay by itself (It belongs to a bill export).
        If IsDataTableWithRows(dt) = False Then
            ' A missing bill is an error only for a normal report. A preview still goes ahead,
            ' with the export manager built from the model state.
            If Me.m_isOverlayPreview = False Then
                Throw New ApplicationException("Bill record was not found.")
            End If
        End If

        Dim expMgr As BillExecution.BillExportManager
        Dim helpBillRecord As BillsByDeliveryMethod
        'Generate a report for an Overlay Preview or a regular Prod Report.
        If Me.m_isOverlayPreview = True Then
            expMgr = New BillExecution.BillExportManager(Me, p_modelState)
            helpBillRecord = Nothing
        Else
            helpBillRecord = New BillsByDeliveryMethod(schBillsByDeliveryMethod, dt)
            helpBillRecord.SetCurrentRowToFirstRow()
            ' The export manager for a real bill is built from the helper positioned on the first
            ' row, so only that row is exported.
            expMgr = New BillExecution.BillExportManager(helpBillRecord, Me)
        End If

        ' Orientation is overridden only when the caller supplies the key. Otherwise the export
        ' manager keeps its own default.
        If p_modelState.HashTable.ContainsKey("IsLandscape") = True Then
            expMgr.LandscapeOrientation = CBool(p_modelState.HashTable("IsLandscape"))
        End If

        Dim b() As Byte

        'Determine if the Overlay image should generate as a XPS or PDF
        If Me.m_isOverlayPreview = True Then
            b = expMgr.ExportToXPSBytes()
        Else
            b = expMgr.ExportToPDFBytes()
        End If

        ' An empty export is treated as a failure, so callers never receive a zero-length file.
        If b.Length = 0 Then
            Throw New ApplicationException("Nothing was exported for billing report.")
        End If

        p_modelState.HashTable("BillExecution_PDFBytes") = b

        Dim fileToDeliver As String = ""

        'Determine the appropriate file extension for the Overlay Preview File( XPS )
        If Me.m_isOverlayPreview = True Then
            fileToDeliver = "Overlay Preview" & ".xps"
        Else
            ' Normal bills are named from the account number and billing period. Preview output
            ' always gets the fixed XPS name above.
            fileToDeliver = BillFileName(helpBillRecord)
        End If

        p_modelState.HashTable("BillExecution_PDFFileName") = fileToDeliver
    End Sub

    ''' <summary>
    ''' Uses ToShortDateString, so the text follows the current culture's short date format.
    ''' </summary>
    Private Function BillingPeriodText(ByVal helpBillRecord As BillsByDeliveryMethod) As String
        Dim billFromDate As Date = helpBillRecord.Values.BillFromDate
        Dim billToDate As Date = helpBillRecord.Values.BillToDate
        Return billFromDate.ToShortDateString & " to " & billToDate.ToShortDateString
    End Function

    Private Function BillFileName(ByVal helpBillRecord As BillsByDeliveryMethod) As String
        Dim billingAccount As String = helpBillRecord.Values.AccountNumber
        Dim billingPeriod As String = BillingPeriodText(helpBillRecord)
        ' Sanitising the whole base name means that date separators or account characters that are
        ' invalid in file names are replaced before ".pdf" is appended.
        Return FileHelperFunctions.ReplaceInvalidCharactersInFileName("Account " & billingAccount & " - Billing Period " & billingPeriod) & ".pdf"
    End Function

    ''' <summary>
    ''' Rolls back only the most recent bill for the account in the model state, and raises an error
    ''' when no bill has ever been run.
    ''' </summary>
    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        Using billMgr As New BillManager(p_ModelState, m_UserPrivs)
            Dim dr As DataRow = billMgr.GetLastBillRecord() 'Get the latest run of the bill
            If dr Is Nothing Then Throw New UniqueException("There have been no bills run against this account.  There is nothing to roll back.")
            ' The history GUID is read from the latest bill row and handed to the shared rollback
            ' routine.
            Dim historyGuid As Guid = DirectCast(dr.Item(BilledHistory.Fields.GUID.ToString), Guid)
            DoRollbackByHistoryGuid(p_ModelState, historyGuid)
        End Using

    End Sub
    ''' <summary>
    ''' Removes the records that depend on one billed history, and only then calls the base delete,
    ''' so child rows are gone before their parent.
    ''' </summary>
    Private Sub DoRollbackByHistoryGuid(ByVal p_ModelState As Utilities.ModelState, ByVal historyGuid As Guid)
        ' Storing the GUID here means the base delete at the end receives this billed history
        ' through the same model state.
        p_ModelState.HashTable("GUID") = historyGuid
        Dim daoHelp As New DAOHelper   'Start a connection with the Database
        DeleteRecordsMatchingSearch("EquipmentServiceBilledOneTime", _
        New Utilities.Search.Item(EquipmentServiceBilledOneTime.Fields.BilledHistoryGUID.ToString, "=", historyGuid, DbType.Guid), daoHelp)

        DeleteRecordsMatchingSearch("EquipmentServiceBilledRecurring", _
                New Utilities.Search.Item(EquipmentServiceBilledRecurring.Fields.BilledHistoryGUID.ToString, "=", historyGuid, DbType.Guid), daoHelp)

        'Remove any entries that relate to Bill certifications
        Dim schEntry As New BilledHistoryCertifyAssoc
        ' The certification link is fetched as a single scalar for this billed history. An empty
        ' GUID means the bill was never certified, and that delete is skipped.
        Dim guidCertifyID As Guid = GuidHelper.ObjectToGuid(ExecuteScalarByRecord(schEntry.TableName, schEntry.Fn(BilledHistoryCertifyAssoc.Fields.BillCertifyGUID), historyGuid, schEntry.Fn(BilledHistoryCertifyAssoc.Fields.BilledHistoryGUID), False))
        If guidCertifyID <> Guid.Empty Then
            DeleteRecordsMatchingSearch("BillingCertifiedBills", _
                    New Utilities.Search.Item(Schema.BillingCertifiedBills.Fields.CertifyID.ToString, "=", guidCertifyID, DbType.Guid), daoHelp)
        End If

        MyBase.DoDelete(p_ModelState)
    End Sub

    ''' <summary>
    ''' Rolls back every bill recorded in one billing cycle history, then marks the cycle itself as
    ''' rolled back.
    ''' </summary>
    Private Sub DoRollbackByBillCycleHistory(ByVal p_ModelState As Utilities.ModelState)
        ' The HashTable value must already be a boxed Guid, because DirectCast does not convert
        ' strings.
        Dim historyGuid As Guid = DirectCast(p_ModelState.HashTable("GUID"), Guid)
        Dim schBillingCycleHistory As New Schema.BillingCycleHistory
        Dim sFilter As New Utilities.Search.Item(schBillingCycleHistory.Fn(Schema.BillingCycleHistory.Fields.GUID), "=", historyGuid, DbType.Guid)
        ' Loads at most one row, for updating, so the cycle status can be changed after the
        ' per-bill rollback.
        Dim dt As DataTable = MyBase.DoSelectWithoutDisplay(schBillingCycleHistory.TableName, sFilter, True, Nothing, 1, "*", Nothing, False)

        Dim schView As New View.BillingCycleHistoryDetailList
        sFilter = New Utilities.Search.Item(schView.Fn(View.BillingCycleHistoryDetailList.Fields.BillingCycleHistoryGUID), "=", historyGuid, DbType.Guid)
        ' Only the bill (billed history) GUID and the account GUID are selected. Their ordinals are passed so
        ' rows are read by position.
        Dim dtView As DataTable = MyBase.DoSelectWithoutDisplay(schView.ViewName, sFilter, False, Nothing, 0, schView.Fn(View.BillingCycleHistoryDetailList.Fields.BilledHistoryGUID) & "," & schView.Fn(View.BillingCycleHistoryDetailList.Fields.BillingAccountGUID), Nothing, False)
        Dim billedHistoryOrdinal As Integer = dtView.Columns(schView.Fn(View.BillingCycleHistoryDetailList.Fields.BilledHistoryGUID)).Ordinal
        Dim billingAccountOrdinal As Integer = dtView.Columns(schView.Fn(View.BillingCycleHistoryDetailList.Fields.BillingAccountGUID)).Ordinal
        DoRollbackFromDataTable(p_ModelState, dtView, billedHistoryOrdinal, billingAccountOrdinal)

        If IsDataTableWithRows(dt) Then
            Dim ro As DataRow = dt.Rows(0)
            Dim statusFN As String = schBillingCycleHistory.Fn(Schema.BillingCycleHistory.Fields.Status)
            ' Only a Completed cycle is switched to RolledBack. Cycles with any other status are
            ' left as they are.
            If CByte(ro.Item(statusFN)) = Schema.BillingCycleHistory.Status.Completed Then
                ro.Item(statusFN) = CByte(Schema.BillingCycleHistory.Status.RolledBack)
                MyBase.DoUpdateWithoutDisplay(dt, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Records a rollback request with a queued status and a timestamp instead of rolling back now.
    ''' The new request GUID is returned in the model state.
    ''' </summary>
    Private Sub InsertIntoBillingRollbackRequest(p_ModelState As Utilities.ModelState)
        Using schelp As New CoreBase.Root.DAOCore.DAODataCommand.StandardInsert(Of DTO.Table.BillingRollbackRequest.DTOBasic)
            Dim sch As New DTO.Table.BillingRollbackRequest.SchemaName
            Dim rollbackRequest As DTO.Table.BillingRollbackRequest.DTOBasic = schelp.NewDTO
            rollbackRequest.GUID = Guid.NewGuid
            ' The values are read from HashTable keys named after the request schema's columns.
            ' CDate throws if either date is missing or cannot be converted.
            rollbackRequest.AccountType = ConvHelper.TryByte(p_ModelState.HashTable(sch.FnAccountType(False)))
            rollbackRequest.StartDate = CDate(p_ModelState.HashTable(sch.FnStartDate(False)))
            rollbackRequest.EndDate = CDate(p_ModelState.HashTable(sch.FnEndDate(False)))
            rollbackRequest.Status = DTO.Table.BillingRollbackRequest.RollbackStatus.InQue
            rollbackRequest.RollbackDate = System.DateTime.Now
            schelp.Insert(rollbackRequest)
            ' The caller gets the new request's GUID through the same "GUID" key that the rollback
            ' methods read.
            p_ModelState.HashTable("GUID") = rollbackRequest.GUID
        End Using
    End Sub

End Class
