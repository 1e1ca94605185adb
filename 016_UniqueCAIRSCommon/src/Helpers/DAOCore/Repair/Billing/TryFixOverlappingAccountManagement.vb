' Finds billed assignments whose account management records have invalid or overlapping billing
' date ranges, and can repair some of them; it also defines the validator that decides what counts
' as invalid. FindInvalidRanges reads every billed assignment GUID, loads that assignment's
' account records and validates them; on failure the chosen Behavior decides whether to throw,
' report, or plan and apply a repair, and each reported problem becomes one row of the returned
' error table. A repair is planned in memory by one pass per charge type, which records end-date
' updates and deletions in a private ErrorInfo that also builds the message and the fixed /
' cannot-fix flags. The planned result is validated again before any record is written, and
' nothing is written once any pass marks the problem as not fixable. The command objects are built
' in InitProperties, get the connection in AfterConnectionSet and are disposed in DoDispose.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Billing
Imports Unique.CAIRS.Common.Helpers.DAOCore.Billing
Imports Unique.CAIRS.Common.Helpers.Table.BilledAssignment
Imports Unique.CAIRS.Common.Helpers.Utility.Billing
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities

Namespace Helpers.DAOCore.Repair.Billing

    ''' <summary>
    ''' Runs the whole check-and-repair over all billed assignments through the commands it owns;
    ''' callers only pick a Behavior.
    ''' </summary>
    Public Class TryFixOverlappingAccountManagement : Inherits DAODataCommand.BaseCommandManager


        ''' <summary>
        ''' How ValidateBilledAssignment reacts to invalid data: ThrowErrorIfInvalid throws on the
        ''' first invalid assignment, ReportIfInvalid writes nothing but reports every problem,
        ''' FixIfInvalid_ReportIfCantFix writes fixes and reports only what it could not fix, and
        ''' FixIfInvalid_ReportOnAllErrors writes fixes and reports everything.
        ''' </summary>
        Public Enum Behavior
            ThrowErrorIfInvalid
            ReportIfInvalid
            FixIfInvalid_ReportIfCantFix
            FixIfInvalid_ReportOnAllErrors
        End Enum


#Region "Constructors"

        ''' <summary>
        ''' Each constructor lets the base class set up BaseDataCommandArgs first, because
        ''' InitProperties builds every command from it.
        ''' </summary>
        Public Sub New()
            MyBase.New
            InitProperties()
        End Sub

        Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        Private Sub InitProperties()
            ' One validator instance is reused for every assignment; ValidateData keeps its
            ' working list local, so nothing carries over between calls.
            ObjValidate = New AccountManagementValidation(Of BilledAssignmentAccount)
            Dim argsListQuery As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
            argsListQuery.OrderByDefaultList.Add(
                New DAODataCommand.SortItem(Schema.BilledAssignment.Fields.Item_Number_or_Name.ToString()))

            ' This command gets only the DAO manager, while the load, update and delete commands
            ' share the full argument set.
            CmdAllBilledAssnGuid = New BilledAssignmentGuidAllRecords(BaseDataCommandArgs.DAOManager)
            CmdLoadAccounts = New LoadAccountManagementForAssignment(BaseDataCommandArgs)
            CmdLoadAssignment = New LoadBilledAssignment(BaseDataCommandArgs)
            CmdUpdateAccount = New UpdateAccountManagementRecord(BaseDataCommandArgs)
            CmdDeleteAccount = New DAODataCommand.DeleteRecordByGUID(Of BilledAssignmentAccounts)(BaseDataCommandArgs)
        End Sub

        Private Property ObjValidate As AccountManagementValidation(Of BilledAssignmentAccount)

        Private Property CmdAllBilledAssnGuid As BilledAssignmentGuidAllRecords
        Private Property CmdLoadAccounts As LoadAccountManagementForAssignment
        Private Property CmdLoadAssignment As LoadBilledAssignment
        Private Property CmdUpdateAccount As UpdateAccountManagementRecord
        Private Property CmdDeleteAccount As DAODataCommand.DeleteRecordByGUID(Of BilledAssignmentAccounts)

        ''' <summary>
        ''' Only the account load, update and delete commands get the new connection here; the GUID
        ''' enumerator and the assignment loader keep what they got at construction.
        ''' </summary>
        Protected Overrides Sub AfterConnectionSet()
            CmdLoadAccounts.ConnectionManager = ConnectionManager
            CmdUpdateAccount.ConnectionManager = ConnectionManager
            CmdDeleteAccount.ConnectionManager = ConnectionManager
        End Sub

        ''' <summary>
        ''' Each command is disposed and cleared so a second dispose call finds nothing left to
        ''' release.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            ObjectHelper.DisposeExistingObject(CmdAllBilledAssnGuid)
            CmdAllBilledAssnGuid = Nothing
            ObjectHelper.DisposeExistingObject(CmdLoadAccounts)
            CmdLoadAccounts = Nothing
            ObjectHelper.DisposeExistingObject(CmdLoadAssignment)
            CmdLoadAssignment = Nothing
            ObjectHelper.DisposeExistingObject(CmdUpdateAccount)
            CmdUpdateAccount = Nothing
            ObjectHelper.DisposeExistingObject(CmdDeleteAccount)
            CmdDeleteAccount = Nothing
        End Sub


#End Region ' Constructors

        ''' <summary>
        ''' Returns one row per assignment that is reported, so the table is empty when every
        ''' assignment is valid or every problem was silently fixed; with ThrowErrorIfInvalid the
        ''' first invalid assignment ends the scan with an exception.
        ''' </summary>
        Public Function FindInvalidRanges(ByVal actionIfInvalid As Behavior) As DataTable
            Dim errorTable = New Helpers.Table.BilledAssignment.ErrorInfo
            ' The Using block closes the reader even when ValidateBilledAssignment throws partway
            ' through the scan.
            Using drAllBa = CmdAllBilledAssnGuid.ExecuteReader
                While drAllBa.Read
                    Dim billedAssignmentGuid = CmdAllBilledAssnGuid.GetGuid(drAllBa)
                    ValidateBilledAssignment(billedAssignmentGuid, actionIfInvalid, errorTable)
                End While
            End Using

            ' The GUID column stays in the table for callers but is marked hidden for display.
            Display.Properties.ColumnVisible(errorTable.Table.Columns("GUID"), True) = False
            Return errorTable.Table
        End Function

        ''' <summary>
        ''' Validation failures are caught here and turned into a report row, a repair, or a
        ''' rethrow, following actionIfInvalid.
        ''' </summary>
        Private Sub ValidateBilledAssignment(ByVal billedAssnGuid As Guid,
                                             ByVal actionIfInvalid As Behavior,
                                             ByVal errorTable As Helpers.Table.BilledAssignment.ErrorInfo)
            ' Loading sits outside the Try, so a load failure always propagates, whatever the
            ' behavior.
            Dim accountData = CmdLoadAccounts.LoadAccounts(billedAssnGuid)
            Try
                ValidateAccountData(accountData)
            Catch ex As Exception
                Dim reportHere = False
                Dim fixIfCan = False

                ' ThrowErrorIfInvalid, and any other value, falls to Case Else and rethrows with
                ' the validator's message.
                Select Case actionIfInvalid
                    Case Behavior.ReportIfInvalid
                        reportHere = True
                    Case Behavior.FixIfInvalid_ReportIfCantFix
                        fixIfCan = True
                    Case Behavior.FixIfInvalid_ReportOnAllErrors
                        reportHere = True
                        fixIfCan = True
                    Case Else
                        Throw New CoreBase.Exceptions.InvalidDataException(ex.Message, ex)
                End Select

                ' The nested ErrorInfo class, not the table helper of the same name, is used here
                ' because the nested class takes precedence inside this class.
                Dim thisError As New ErrorInfo
                thisError.ShouldFixErrors = fixIfCan
                thisError.OriginalError = ex.Message
                ' The repair is planned even in report-only mode so the report can describe it;
                ' with ShouldFixErrors False only the in-memory accountData changes and nothing is
                ' written.
                If TryFixInvalidAccountRange(accountData, thisError) Then
                    ' The error was successfully fixed, so do not add it.
                    If Not reportHere Then
                        Exit Sub
                    End If
                End If

                ' The assignment record is loaded only for rows that will be reported, to fill the
                ' name and type columns.
                Dim basicInfo = CmdLoadAssignment.LoadRecord(billedAssnGuid)
                errorTable.NewRow()
                errorTable.Values.GUID = billedAssnGuid
                errorTable.Values.ItemNumberOrName = basicInfo.AssignmentName
                errorTable.Values.ItemType = basicInfo.AssignmentType.ToString()
                errorTable.Values.ErrorMessage = thisError.FullMessage
                errorTable.AddCurrentRow()
            End Try
        End Sub

        Private Function TryFixInvalidAccountRange(ByVal accountData As AccountManagementData,
                                                   ByVal thisError As ErrorInfo) As Boolean
            ' The passes run in the order Abuse, Both, Repair on the same ErrorInfo, so deletions
            ' from earlier passes are skipped by later ones, and a pass that sets CantFix stops
            ' the rest.
            TryFixInvalidAccountRange(accountData, DTO.Table.BilledAssignmentAccounts.ChargeType.Abuse, thisError)
            TryFixInvalidAccountRange(accountData, DTO.Table.BilledAssignmentAccounts.ChargeType.Both, thisError)
            TryFixInvalidAccountRange(accountData, DTO.Table.BilledAssignmentAccounts.ChargeType.Repair, thisError)

            ' Neither flag set means no pass found a pattern it handles, so the original error is
            ' reported as not fixable.
            If Not thisError.IsFixed AndAlso Not thisError.CantFix Then
                thisError.UpdateMessage("Unmanaged error type.", True)
            ElseIf thisError.IsFixed AndAlso Not thisError.CantFix Then
                ' Apply the changes
                For Each acct In thisError.LstDelete
                    ' Update the account data to reflect the deletion of the other records.
                    accountData.LstAccounts.Remove(acct)
                Next
                ' Revalidation sees both the removed records and the end dates the passes changed
                ' directly on the shared account objects; a fix that still leaves an overlap is
                ' reported instead of written.
                Try
                    ValidateAccountData(accountData)

                    ' Report-only mode stops here with a fixable result and writes nothing.
                    If Not thisError.ShouldFixErrors Then
                        Return True
                    End If

                    ' Updates are written before deletes; each uses the command given the
                    ' connection in AfterConnectionSet.
                    For Each acct In thisError.LstUpdate
                        CmdUpdateAccount.UpdateRecord(acct)
                    Next

                    For Each acct In thisError.LstDelete
                        CmdDeleteAccount.DeleteRecord(acct.GUID)
                    Next
                Catch ex As DataException
                    ' The validator throws ApplicationException, which is not a DataException, so
                    ' a failed revalidation reaches the second handler instead.
                    thisError.UpdateMessage("Error applying fix:  " & ex.Message, True)
                Catch ex As Exception
                    thisError.UpdateMessage("Proposed changes failed to fix problems with this account range:  " &
                                            ex.Message, True)
                End Try
            End If

            ' True only when at least one change was planned and no pass or revalidation set
            ' CantFix.
            Return thisError.IsFixed AndAlso Not thisError.CantFix
        End Function

        ''' <summary>
        ''' One pass for a single charge type: first it settles records that share a start date,
        ''' then it walks the surviving records in start-date order and closes ranges left open or
        ''' ending on the same day.
        ''' </summary>
        Private Sub TryFixInvalidAccountRange(ByVal accountData As AccountManagementData,
                                              ByVal chargeType As DTO.Table.BilledAssignmentAccounts.ChargeType,
                                              ByVal thisError As ErrorInfo)
            ' An earlier pass that already gave up leaves nothing for this one to do.
            If thisError.CantFix Then Return

            Dim previousAccount As DTO.Table.BilledAssignmentAccounts.IBilledAssignmentAccount = Nothing
            ' Keyed by start date, so it keeps only the first record seen for each date and hands
            ' the second loop the records in ascending start-date order.
            Dim dictAcct As New SortedDictionary(Of Date, DTO.Table.BilledAssignmentAccounts.IBilledAssignmentAccount)
            For Each acct In accountData.LstAccounts
                If thisError.IsItemDeleted(acct) Then
                    Continue For
                ElseIf acct.ChargeType <> chargeType AndAlso acct.ChargeType <> 0 Then
                    Continue For
                End If

                ' previousAccount always points at the record most recently added to the
                ' dictionary, and a duplicate start date is compared with that record.
                If Not dictAcct.ContainsKey(acct.BillingStartDate) Then
                    dictAcct.Add(acct.BillingStartDate, acct)
                    previousAccount = acct
                    Continue For
                End If

                ' If the code reached this point, we found an account with the same billing start date.
                If acct.BillingAccountGUID <> previousAccount.BillingAccountGUID Then
                    ' Two different billing accounts starting on the same day cannot be ranked, so
                    ' the pass gives up.
                    thisError.UpdateMessage("Different accounts with the same start date.", True)
                    Exit For
                ElseIf acct.ChargeType <> previousAccount.ChargeType Then
                    ' The record with charge type 0 is kept and the specific one is deleted; for
                    ' example, a Repair record and a charge type 0 record on the same date and
                    ' account leave only the charge type 0 record.
                    Dim deleteThis = previousAccount
                    If previousAccount.ChargeType = 0 Then
                        deleteThis = acct
                    End If
                    thisError.AddDelete(deleteThis,
                                        "Deleted record with same start date, account, and organization, " &
                                        "but a charge type of " & deleteThis.ChargeType.ToString())
                ElseIf acct.OrganizationGUID <> previousAccount.OrganizationGUID Then
                    ' A record with an empty organization GUID is treated as the incomplete copy
                    ' and is the one deleted.
                    If acct.OrganizationGUID = Guid.Empty Then
                        thisError.AddDelete(acct,
                                            "Deleted record with same start date and account, " &
                                            "but missing organization.")
                    ElseIf previousAccount.OrganizationGUID = Guid.Empty Then
                        thisError.AddDelete(previousAccount,
                                            "Deleted record with same start date and account, " &
                                            "but missing organization.")
                    Else
                        ' Both organizations are set and differ, so there is no basis for choosing
                        ' one.
                        thisError.UpdateMessage("Different organizations with the same start date.", True)
                        Exit For
                    End If
                ElseIf acct.SiteGUID <> previousAccount.SiteGUID Then
                    ' Site and start date conflicts are reported, not resolved.
                    thisError.UpdateMessage("Different sites for same account, but same start date.", True)
                    Exit For
                Else
                    ' Same account, charge type, organization and site on the same date is still
                    ' left unresolved.
                    thisError.UpdateMessage("Unspecified error with same start date.", True)
                    Exit For
                End If
            Next

            ' A failure in the first loop stops the pass before any end date is changed.
            If thisError.CantFix Then Return

            ' Second loop: a record is acted on only when the previous record has no end date or
            ' both end on the same day; other overlaps are left to revalidation.
            previousAccount = Nothing
            For Each dictItem In dictAcct
                Dim acct = dictItem.Value
                ' A deleted record may still be a dictionary value, for example when the first
                ' record for a date was removed, so it is skipped here.
                If thisError.IsItemDeleted(acct) Then
                    Continue For
                ElseIf previousAccount IsNot Nothing AndAlso
                        (Not previousAccount.BillingEndDate.HasValue OrElse
                        (acct.BillingEndDate.HasValue AndAlso
                        previousAccount.BillingEndDate.Value = acct.BillingEndDate.Value)) Then
                    ' This account and previous have the same end date, or the previous has no end date.  This will be checked more later as well.
                    ' It is assumed that updating that end date provides enough separation and nothing should be deleted.
                    ' If this is updated, it is definitely more than one day.

                    ' This is kind of redundant with code in ValidateAccountData, but this is a different case that
                    ' is not caught, because the records have different start dates.
                    Dim modifierText = " no "
                    ' The modifier makes the update messages read "had no end date" or "had same
                    ' end date".
                    If previousAccount.BillingEndDate.HasValue Then
                        modifierText = " same "
                        ' Here both records end on the day the current one starts; for example,
                        ' previous 3/1 to 3/10 and current 3/10 to 3/10 become previous 3/1 to
                        ' 3/9.
                        If previousAccount.BillingEndDate.Value = acct.BillingStartDate Then
                            previousAccount.BillingEndDate = DateAdd(DateInterval.Day, -1, acct.BillingStartDate)
                            thisError.AddUpdate(previousAccount,
                                                "Previous record had an end date on the same day as the next start date.  " &
                                                "Set end date to the day before the start date.")
                            ' Continue For skips the assignment at the bottom of the loop, so
                            ' previousAccount still points at the record just shortened.
                            Continue For
                        End If
                    End If

                    ' Example: previous starts 1/1 with no end, current starts 4/1 with another
                    ' account; the previous end date becomes 3/31, the day before the current
                    ' start.
                    If acct.BillingAccountGUID <> previousAccount.BillingAccountGUID Then
                        previousAccount.BillingEndDate = DateAdd(DateInterval.Day, -1, acct.BillingStartDate)
                        thisError.AddUpdate(previousAccount,
                                            "Previous record with a different account number had" &
                                            modifierText &
                                            "end date.  Updated end date.")
                    ElseIf previousAccount.SiteGUID <> acct.SiteGUID Then
                        previousAccount.BillingEndDate = DateAdd(DateInterval.Day, -1, acct.BillingStartDate)
                        thisError.AddUpdate(previousAccount,
                                            "Previous record with a different site had" &
                                            modifierText &
                                            "end date.  Updated end date.")
                    ElseIf previousAccount.OrganizationGUID <> acct.OrganizationGUID Then
                        ' This should not be possible.  Any error of this type should have been detected if the 
                        ' ValidateAccountData did a complete check.

                        ' Note:  I am not updating the validation, because this has been updated and validated
                        ' to this point in at least two other apps (Mail Merge and demographic matching).
                        If acct.OrganizationGUID = Guid.Empty Then
                            ' The current record without an organization is deleted as a duplicate
                            ' only when the previous record covers all charges or has the same
                            ' charge type; otherwise the pass gives up.
                            If previousAccount.ChargeType = 0 OrElse acct.ChargeType = previousAccount.ChargeType Then
                                ' Remove the one missing the organization as a duplicate - almost exact.
                                thisError.AddDelete(acct,
                                                    "Deleted record with the same account and a later start date, " &
                                                    "but missing organization.")
                            Else
                                thisError.UpdateMessage(
                                    "Later account is missing an organization and the charge type is more specific.",
                                    True)
                                Exit For
                            End If
                        ElseIf previousAccount.OrganizationGUID = Guid.Empty Then
                            ' A previous record without an organization is closed rather than
                            ' deleted, since it covers earlier dates than the current one.
                            previousAccount.BillingEndDate = DateAdd(DateInterval.Day, -1, acct.BillingStartDate)
                            thisError.AddUpdate(previousAccount,
                                                "Previous record with a missing organization had" &
                                                modifierText &
                                                "end date.  Updated end date.")
                        Else
                            previousAccount.BillingEndDate = DateAdd(DateInterval.Day, -1, acct.BillingStartDate)
                            thisError.AddUpdate(previousAccount,
                                                "Previous record with a different organization had" &
                                                modifierText &
                                                "end date.  Updated end date.")
                        End If
                    ElseIf acct.ChargeType <> previousAccount.ChargeType Then
                        ' New account is different charge type.
                        If previousAccount.ChargeType = 0 Then
                            ' If the old account is for all charge types, then do not change or delete anything
                            ' here, because the new one is specific to a charge type, and the old one may still
                            ' apply to some.
                            thisError.UpdateMessage("Going from all charges type to specific charge type.", True)
                            ' Only changes from a charge type 0 record to a specific one stop
                            ' here; changes from a specific record to a charge type 0 record close
                            ' the earlier range below.
                            Exit For
                        Else
                            ' Since they specified the new charge type is all charge types, update the end 
                            ' date of the prior one.  Only the one account for repairs versus abuse can be
                            ' active at one time, so we will not have overlap between the two accounts
                            ' that we need to worry about.
                            previousAccount.BillingEndDate = DateAdd(DateInterval.Day, -1, acct.BillingStartDate)
                            ' The same record can be shortened in more than one pass; AddUpdate
                            ' keeps it in LstUpdate only once.
                            thisError.AddUpdate(previousAccount,
                                                "Going from a specific charge type to all charges type.  " &
                                                "Updated end date.")
                        End If
                    ElseIf acct.SubscriberGUID <> previousAccount.SubscriberGUID Then
                        ' When only the subscriber differs, the earlier range is closed the day
                        ' before the later one starts.
                        previousAccount.BillingEndDate = DateAdd(DateInterval.Day, -1, acct.BillingStartDate)
                        thisError.AddUpdate(previousAccount,
                                            "Previous record with a different subscriber had" &
                                            modifierText &
                                            "end date.  Updated end date.")
                    Else
                        ' ValidateAccountData did not get this case, so delete it here.
                        thisError.AddDelete(acct,
                                            "Deleted record with the same information and " &
                                            "a later start date.")
                    End If
                End If
                ' Runs after every branch except the early Continue, so previousAccount can become
                ' a record that was just marked for deletion.
                previousAccount = acct
            Next
        End Sub


        ''' <summary>
        ''' Public entry for callers holding their own account data: any validation failure is
        ''' rethrown as InvalidDataException with the assignment's name and type, keeping the
        ''' original as the inner exception.
        ''' </summary>
        Public Sub ValidateAccountData(ByVal billedAssnGuid As Guid,
                                       ByVal accountData As AccountManagementData)
            Try
                ValidateAccountData(accountData)
            Catch ex As Exception
                ' The assignment record is loaded only on failure, to name it in the message.
                Dim basicInfo = CmdLoadAssignment.LoadRecord(billedAssnGuid)
                Throw New CoreBase.Exceptions.InvalidDataException(
                    "Account management data is not valid for item, " &
                    basicInfo.AssignmentName & ".  Type of item = " & basicInfo.AssignmentType.ToString() & ".  ", ex)
            End Try
        End Sub

        ''' <summary>
        ''' Throws on the first problem the validator finds and returns normally otherwise.
        ''' </summary>
        Private Sub ValidateAccountData(ByVal accountData As AccountManagementData)
            ObjValidate.ValidateData(accountData.LstAccounts)
        End Sub

        ''' <summary>
        ''' Collects one assignment's planned repair: the records to update or delete, a running
        ''' message, and the flags that FullMessage turns into report text.
        ''' </summary>
        Private Class ErrorInfo
            Public Sub New()
                MyBase.New()
                LstDelete = New List(Of DTO.Table.BilledAssignmentAccounts.IBilledAssignmentAccount)
                LstUpdate = New List(Of DTO.Table.BilledAssignmentAccounts.IBilledAssignmentAccount)
            End Sub

            ''' <summary>
            ''' ShouldFixErrors decides whether planned changes are written; IsFixed means at least
            ''' one change was planned; CantFix means some problem had no repair; both flags can be
            ''' set at once.
            ''' </summary>
            Public Property ShouldFixErrors As Boolean
            Public Property IsFixed As Boolean
            Public Property CantFix As Boolean
            Public Property OriginalError As String
            Public Property Message As String
            Friend Property LstDelete As List(Of DTO.Table.BilledAssignmentAccounts.IBilledAssignmentAccount)
            Friend Property LstUpdate As List(Of DTO.Table.BilledAssignmentAccounts.IBilledAssignmentAccount)

            Public Sub AddUpdate(ByVal item As DTO.Table.BilledAssignmentAccounts.IBilledAssignmentAccount,
                                 ByVal changeMessage As String)
                ' The message is extended even when the item is already listed, so every change to
                ' the same record shows up in the report.
                UpdateMessage(changeMessage, False)
                If LstUpdate.Contains(item) Then
                    Return
                End If
                LstUpdate.Add(item)
            End Sub

            Public Sub AddDelete(ByVal item As DTO.Table.BilledAssignmentAccounts.IBilledAssignmentAccount,
                                 ByVal changeMessage As String)
                UpdateMessage(changeMessage, False)
                ' Deletes are not checked for duplicates here; callers skip deleted records
                ' through IsItemDeleted before they can add them again.
                LstDelete.Add(item)
            End Sub

            Public Function IsItemDeleted(ByVal item As DTO.Table.BilledAssignmentAccounts.IBilledAssignmentAccount) As Boolean
                ' Uses List.Contains, so a match is whatever the item type's Equals method
                ' defines.
                Return LstDelete.Contains(item)
            End Function

            ''' <summary>
            ''' Picks the report text from the flags; for example, a planned update followed by a
            ''' conflict sets both flags and yields the "Some errors could not be corrected" text
            ''' with the original error and the accumulated message.
            ''' </summary>
            Public ReadOnly Property FullMessage As String
                Get
                    If CantFix AndAlso IsFixed Then
                        Return "Some errors could not be corrected.  No corrections were made.  Original Error:  " &
                               OriginalError & " - Fixable error information:  " & Message
                    ElseIf CantFix Then
                        Return "Unable to fix - Additional information:  " & Message & " - Original Error:  " & OriginalError
                    ElseIf IsFixed Then
                        If ShouldFixErrors Then
                            Return "Fixed:  " & Message & " - Original Error:  " & OriginalError
                        Else
                            Return "Note for fixable error (no correction made):  " & Message & " - Original Error:  " & OriginalError
                        End If
                    Else
                        Return OriginalError
                    End If
                End Get
            End Property

            ''' <summary>
            ''' The first note replaces Message, and later ones are appended; for example, "A"
            ''' followed by "B" gives "A - Additional Fix - B". unableToFix True sets CantFix, False
            ''' sets IsFixed, and neither flag is ever cleared.
            ''' </summary>
            Public Sub UpdateMessage(ByVal newInfo As String, ByVal unableToFix As Boolean)
                If IsFixed OrElse CantFix Then
                    Message = Message & " - Additional Fix - " & newInfo
                Else
                    Message = newInfo
                End If
                If Not unableToFix Then
                    IsFixed = True
                End If
                If unableToFix Then
                    CantFix = True
                End If
            End Sub
        End Class

    End Class

End Namespace

Namespace Helpers.Utility.Billing
    ''' <summary>
    ''' Checks the account management records of one billed assignment. Each record must end on or
    ''' after its start, and two records whose charge types meet (the same type, or one of them for
    ''' all charges) must not cover the same day. The first problem found is thrown.
    ''' </summary>
    Public Class AccountManagementValidation(Of T As DTO.Table.BilledAssignmentAccounts.IBilledAssignmentAccount)

        ''' <summary>
        ''' Compares each kept record with every earlier kept record, so n records take about n
        ''' squared over two comparisons, and the first conflict found ends the check with an
        ''' ApplicationException.
        ''' </summary>
        Public Sub ValidateData(ByVal lstAccounts As IEnumerable(Of T))
            ' Only records that passed their own checks are added here, so a later record is never
            ' compared with a skipped deleted row.
            Dim lstChecked As New List(Of T)
            For Each acct As T In lstAccounts
                ' Rows deleted from a table are no longer part of the account range.
                Dim deleteable = TryCast(acct, Helpers.DTOBasic.Generic.IDeleteable)
                ' Records that do not implement IDeleteable are always checked.
                If deleteable IsNot Nothing AndAlso deleteable.IsDeleted Then Continue For

                ' A record may start and end on the same day; only an end strictly before the
                ' start is rejected.
                If acct.BillingEndDate.HasValue AndAlso acct.BillingEndDate.Value < acct.BillingStartDate Then
                    Throw New ApplicationException("The billing end date, " & acct.BillingEndDate.Value.ToShortDateString() &
                                                   ", is before the billing start date, " & acct.BillingStartDate.ToShortDateString() & ".")
                End If

                ' Records whose charge types do not meet, such as two different specific types,
                ' may share dates.
                For Each other As T In lstChecked
                    If Not ChargeTypesMeet(acct, other) Then Continue For
                    If RangesOverlap(acct, other) Then
                        Throw New ApplicationException("Account ranges overlap:  the range starting " & other.BillingStartDate.ToShortDateString() &
                                                       DescribeEnd(other) & " and the range starting " & acct.BillingStartDate.ToShortDateString() &
                                                       DescribeEnd(acct) & " both apply to " & DescribeChargeTypes(acct, other) & ".")
                    End If
                Next
                ' The record joins the list only after all comparisons succeed, so it is never
                ' compared with itself.
                lstChecked.Add(acct)
            Next
        End Sub

        ''' <summary>
        ''' A record for all charges meets every other record.
        ''' </summary>
        Private Shared Function ChargeTypesMeet(ByVal first As T, ByVal second As T) As Boolean
            ' Either side covering all charges is enough; otherwise the two types must be equal.
            If first.ChargeType = DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges Then Return True
            If second.ChargeType = DTO.Table.BilledAssignmentAccounts.ChargeType.All_Charges Then Return True
            Return first.ChargeType = second.ChargeType
        End Function

        ''' <summary>
        ''' A missing end date leaves the range open. Dates are inclusive, so a range ending on the
        ''' day the next one starts overlaps it.
        ''' </summary>
        Private Shared Function RangesOverlap(ByVal first As T, ByVal second As T) As Boolean
            ' An open range counts as ending at Date.MaxValue; for example, 1/1 to 3/31 and 3/31
            ' to 6/30 overlap because 1/1 is on or before 6/30 and 3/31 is on or before 3/31.
            Dim firstEnd As Date = first.BillingEndDate.GetValueOrDefault(Date.MaxValue)
            Dim secondEnd As Date = second.BillingEndDate.GetValueOrDefault(Date.MaxValue)
            ' Two inclusive ranges overlap exactly when each starts on or before the other's end.
            Return first.BillingStartDate <= secondEnd AndAlso second.BillingStartDate <= firstEnd
        End Function

        ''' <summary>
        ''' Builds the end-date part of the overlap message, with a missing end worded explicitly.
        ''' </summary>
        Private Shared Function DescribeEnd(ByVal acct As T) As String
            If acct.BillingEndDate.HasValue Then Return " and ending " & acct.BillingEndDate.Value.ToShortDateString()
            Return " with no end date"
        End Function

        ''' <summary>
        ''' A shared charge type is named once; two different types are both named.
        ''' </summary>
        Private Shared Function DescribeChargeTypes(ByVal first As T, ByVal second As T) As String
            If first.ChargeType = second.ChargeType Then Return first.ChargeType.ToString()
            Return first.ChargeType.ToString() & " and " & second.ChargeType.ToString()
        End Function
    End Class
End Namespace
