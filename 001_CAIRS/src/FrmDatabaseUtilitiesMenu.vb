' Builds the menu of database repair utilities and handles the prompts and follow-up for each
' repair. SetActionList runs once from the constructor and registers each repair as an ActionItem
' keyed by a string, together with an icon, a title and a description. A few entries are listed
' only when a privilege flag or a system standard is on. The protected overrides below receive a
' ModelState whose ActionKey is one of those strings: AddCustomModelKeys collects dates or options
' into its HashTable or cancels, ActionSuccessful reacts after a run, and CreateListForm chooses
' the form that shows returned rows. Every branch compares keys as exact text, so a key renamed in
' the list must be renamed in each override that tests it.
Imports Unique.Framework.SystemSetting

''' <summary>
''' Supplies only the entries and the key-specific hooks; the list display and action dispatch come
''' from CAIRSActionBaseMenu.
''' </summary>
Public Class FrmDatabaseUtilitiesMenu
    Inherits CAIRSActionBaseMenu

    ''' <summary>
    ''' The menu arguments go straight to the base constructor, and the designer setup runs before
    ''' the action list is built.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        '  This call is required by the Windows Form Designer.
        MyBase.New(e)
        InitializeComponent()
        ' m_actions is not declared here, so it comes from the base menu. It is filled last, once
        ' the base constructor and the designer controls exist.
        m_actions = SetActionList()
    End Sub

    ''' <summary>
    ''' Builds a new list on every call, in the order entries are added. Two entries are appended
    ''' only under the runtime conditions near the end, so the list length varies with privileges
    ''' and settings.
    ''' </summary>
    Private Function SetActionList() As List(Of ActionHelper)
        Dim helpers As New List(Of ActionHelper)
        ' A single variable is reused for each entry; each ActionHelper receives the ActionItem
        ' instance that existed when it was created, so reassigning the variable does not affect
        ' earlier entries.
        Dim helper As CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem
        ' One DateTimePicker instance is created here and the same object is handed to the two
        ' entries that take a fifth argument.
        Dim installDate As New DateTimePicker


        'Bill Execution
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BillExecution.SystemAdmin.AddMissingBilledAssignmentRecords", -1, Nothing)
        ' This key is also handled in AddCustomModelKeys, which asks the user for an install date
        ' before the repair runs.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Add_Missing_Billed__AR_24, _
                                    "Add missing billed assignment records.", _
                                    "Finds billed records that do not have a related billed assignment record and generates the billed assignment record for those records.", _
                                    installDate))

        ' Uses the four-argument ActionHelper form without a picker, like most entries below.
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BillExecution.SystemAdmin.AddMissingNumberToBilledAssignmentSetMain", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Add_Missing_Dir_Num_24, _
                                    "Add missing directory number to BilledAssignment for Set Main.", _
                                    "Finds billed assignment records for Set that do not have a assignment name and fill it from the child billed assignment."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BillExecution.SystemAdmin.UpdateSiteInBilledAssignmentRecords", -1, Nothing)
        ' The second entry that shares the installDate picker. Unlike the entry above, it has no
        ' branch in AddCustomModelKeys, so no date is collected for it there.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Upd_Site_in_Billed_Assign_24, _
                                    "Update site in billed assignment records.", _
                                    "Finds billed records that have site data that is not in sync with the primary record.", _
                                    installDate))


        ' Its description says every primary value is cleared and then reassigned. It has no
        ' confirmation branch in AddCustomModelKeys, so nothing in this file asks before it runs.
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("DirectoryLine.UPDATE.FixAllNumbersLowestButtonToPrimary", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Set_Device_24, _
                                    "Fix All Numbers. Set Lowest Button to Primary.", _
                                    "Removes All PrimaryDirectoryLine Values from DirectoryLine and reassigns the lowest button number for that number appearance to primary, as long as it exists in the button range of the Set Type the record belongs to."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("NumberPlanListing.UPDATE.UpdateCiscoSetsWithNplGuid", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Upd_Site_in_Billed_Assign_24, _
                                    "Update Cisco Sets with valid NumberPlanListingGuids", _
                                    "Adds NumberPlanListingGUID value to CiscoDirectory Records PROVIDED SWITCH IS ASSIGNED TO A NUMBER PLAN."))

        ' This key and the other DELETE-style keys below go to the base handling with no extra
        ' prompt, unless a branch in AddCustomModelKeys matches them.
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("SetButton.DELETE.RemoveInvalidSetButtons", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Remove_Unref_Buttons_24, _
                                    "Remove unreferenced buttons from configured sets.", _
                                    "Finds any button on a configured set that is not referenced by features, numbers, call pickup groups or intercom groups."))


        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("EquipmentServiceAssignedItem.UPDATE.FixDeleteDate", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Upd_Billed_Assign_24, _
                                    "Update BilledAssignment delete_date.", _
                                    "Find any billedAssignment delete_date which should be not null."))


        ' The key prefix before the first dot differs from entry to entry. Keys are matched only
        ' as whole strings in this file, so their parts carry no meaning here.
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Assignment.UPDATE.AddMissingAssignmentRecords", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Global_Changes_24, _
                                    "Add missing assignment records.", _
                                    "Finds set device and circuit segment records that do not have a related assignment record and creates one."))


        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("DirectoryLine.UPDATE.FixMislinkedSiteSwitchAndNumbers", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Fix_Directory_Lines_24, _
                                    "Fix directory lines linked to the wrong site and switch.", _
                                    "Finds directory lines which have numbers on a different site and switch than the set is located on, and selects the same number in the correct site and switch."))


        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Connectivity.DELETE.RemoveDuplicateCrossTerminals", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Remove_Dup_24, _
                                    "Remove duplicate cross terminals.", _
                                    "Finds and removes the duplicate cross terminals."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Assignment.UPDATE.AddMissingPortGUIDToCrossConnect", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Update_Port_GUID_24, _
                                    "Update PortGUID in CrossConnect.", _
                                    "Finds PortGUID from associated SetMain and update CrossConnect."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("WorkOrder.UPDATE.CLEANUPCOMPONENTMODELSTATE", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Clean_up_WO_24, _
                                    "Clean up All Work Order Component Model States", _
                                    "Trim extra tables and records from Component Model States, saved as part of Work Order Component."))


        'WorkOrderMain
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("WorkOrderMain.FixBilledAssignmentReferenceInRelatedRecords", -1, Nothing)
        ' The long description is joined with "&" line continuations into one string, as in the
        ' other multi-part descriptions.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Upd_Billed_Assign_24, _
                                    "Update Billed Assignment Reference in work order related records.", _
                                    "Previously, work order components did not track their related billed assignment record.  " & _
                                    "Now that this information is tracked, this utility updates all records that have already been created but have not been associated with the billed assignment record."))


        'Remove Partial Sets From Ports
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("SetMain.DELETE.RemovePartialsSetsFromFromPorts", -1, Nothing)
        ' The key text is matched in AddCustomModelKeys exactly as written, including its repeated
        ' word, so the two must be kept identical.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Remove_Unref_Buttons_24, _
                                    "Removes partially assigned Configured Sets from Ports.", _
                                    "Deletes all related records to a Configured Set for which no directory line is assigned. This will free up the Port assigned to this Set."))


        ' Get Creation Date of the BillingAccount
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BillingAccount.LIST.GetCreationDateOfTheAccount", -1, Nothing)
        ' AddCustomModelKeys asks the user for a fallback created date for this key and stores it
        ' under the same Install_Date key used by the billed assignment repair.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Fill_Created_Date_Field_for_all_Bill_Acc_24, _
                                    "Fill Created Date Field for all the Billing Accounts.", _
                                    "List all the BillingAccount with NULL for created date field. Find the created date from User Activity Log or try the temporary date you would choose."))


        'Feature Key Map Discrepancies
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("SetButton.LIST.FeatureKeyMapDiscrepancies", -1, Nothing)
        ' AddCustomModelKeys may add an activity-date limit for this key, taken from the user
        ' activity log schema field name.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Set_Device_24, _
                                    "Find feature key map discrepancies", _
                                    "Finds all set buttons that are missing a feature that is part of the feature key map associated with the set."))


        'Set Billing End Date for Deleted Assigned Equipment/Service
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BillingAccount.UPDATE.BillingEndDate", -1, Nothing)
        ' Before this repair runs, AddCustomModelKeys shows an OK/Cancel confirmation.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Set_Billing_EoD_Deleted_24, _
                                    "Set Billing End Date for Deleted Assigned Equipment/Service", _
                                    "Stamps the Billed Assignment's Delete Date to the undefined Assigned Equipment/Service's Billing End Date to fix indefinite recurring billing cost issue."))


        'Repair Imported Connectivity
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Connectivity.UPDATE.RepairImportedConnectivity", -1, Nothing)
        ' Also confirmed with OK/Cancel in AddCustomModelKeys, with a prompt that recommends a
        ' backup first.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Connections_24, _
                                    "Repair imported Connectivity", _
                                    "Clears out imported connectivity that has not been modified by user before running Transfer Imported Cross Connect."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Maintenance.SystemCheckDefaults", -1, Nothing)
        ' After a successful run, ActionSuccessful reloads the system settings for this key.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.System_Settings_24, _
                                    "Set Missing System Default Values", _
                                    "Sets the default values for any setting that has not been set in the cairs.net database.  This same utility runs in the DB Creator."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("UCE_CallDialRateZoneAssoc.UPDATE.RepairMissingCallDialRateZoneAssociation", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.UCE_CallPricingGroup_24, _
                                    "Repair Call Record Setup Tables.", _
                                    "Association records for each Call Pricing Groups will be created if missing or deleted if incorrect. Also Zone Group date stamp is fixed if imported incorrecty."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("TerminalConnectionPath.UPDATE.SetBindingPostNumberToConnectionPathNumber", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Facilities__24, _
                                    "Set Binding Post numbers to be the same as Connection Path numbers", _
                                    "Changes each Binding Post number in the database to be the same as the Connection Path number that is assocaited to it."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BilledAssignmentAccount.DELETE.TryFixOverlappingRecords", -1, Nothing)
        ' AddCustomModelKeys asks for one of three report/fix modes.
        ' ShowDatasetResults_CreateListForm then shows the returned rows in a dedicated
        ' overlapping-account list form.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Accounts_24, _
                                    "Find invalid billing ranges in Assigned Accounts", _
                                    "Finds invalid billing ranges in Assigned Accounts and provides a report of the configured items that need to be fixed.  In some cases, the fix can be done automatically."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("SetTypeButton.UPDATE.FixIncorrectSetTypeButtonZero", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Add_Missing_Dir_Num_24, _
                                    "Repair Set Button Numbers.", _
                                    "Repair adjusts the button number of Sets that have a button 0 but no related Set Type Button 0."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BilledAssignment.DELETE.DeleteDuplicateDirectoryLineTelephoneRecords", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Remove_Unref_Buttons_24, _
                                    "Delete invalid Directory Line and Telephone Billed Assignment records.", _
                                    "Deletes invalid records in Billed Assignment table of Item Type Directory Line and Telephone."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BilledAssignment.DELETE.DeleteDuplicateOrderTroubleRecords", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Del_Invalid_Order_24, _
                                    "Delete invalid Order or Trouble Billed Assignment records.", _
                                    "Deletes invalid records in Billed Assignment table of Item Type 'Order or Trouble'."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("SetMain.DELETE.RemoveOrphanSetMainandRelatedRecords", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Set_Device_32, _
                                    "Remove Orphaned SetMain and related records.", _
                                    "If SetMain exists without any DirectoryLine OR SetButton record this repair will remove SetMain and all related records."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Organization.ChangeAllPeersToChildren", -1, Nothing)
        ' The caution in the description is the only warning for this entry; AddCustomModelKeys
        ' has no confirmation branch for it.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Org_32, _
                                    "Change all peer organizations to children.", _
                                    "DO NOT RUN THIS REPAIR IF YOU USE PEER ORGANIZATIONS.  This repair changes all peer organizations to children."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BilledAssignment.DELETE.ConvertToCallNumberBilling", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Accounts_24, _
                                    "Convert to Billing by Number", _
                                    "Re-runs the conversion that changes billing so that equipment, services, and accounts are related to a Number instead of to a set or cell phone.  " & _
                                    "This conversion could be run after making changes to accounts that were skipped because they were inconsistent with other accounts that related back to the same number."))

        'Fix the user lookup table
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Users.INSERT.SyncUserLookup", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.User_24, _
                                    "Sync User Lookup", _
                                    "Syncronizes cairs.net windows, certificate, and subscriber user types with the User Lookup Table.  The User Lookup table provides a single " & _
                                    "lookup point for different types of users and allows for historical references to users that have been deleted.  cairs.net generally keeps this data " & _
                                    "syncronized, but if a change is made offline or the lookup table gets out of sync, this utility can correct any discrepancies."))


        ' Cleanup Unused Records
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("SystemSettings.CleanupUnusedRecords", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Data_Sync_Center_24, _
                                    "Cleanup Unused Records ", _
                                    "Get rid of records that are no longer used anywhere in Cairs."))


        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Connectivity.DELETE.ReverseAllCrossConnects", -1, Nothing)
        ' Its description says the reversal undoes itself when run twice. No prompt in this file
        ' guards against running it twice by accident.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Remove_Dup_24, _
                                    "Reverse All Cross Connects.", _
                                    "Reverse the order of all Cross Connects in the system.  Running this utility twice puts the cross connects back in their original order."))

        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Connectivity.UPDATE.AddMissingTerminalConnection", -1, Nothing)
        ' The description string starts further left than the others, but it is still the third
        ' argument of ActionHelper.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Remove_Dup_24, _
                            "Add Missing Terminal Connection records", _
                            "Under certain unusual circumstances, there are Terminal vs Connection Path mapping (ie ConnectionMultiple) without the corresponding Terminal vs Connection Group mapping (ie TerminalConnection). This repair adds the missing entries in TerminalConnection table."))


        'Work Order Main
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("WorkOrderMain.UPDATE.UPDATEWORKFLOWMULTIPLE", -1, Nothing)
        ' Shares the WorkOrderMain area with the earlier billed-assignment fix, but this key has
        ' no branch in the overrides and goes straight to the base handling.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Work_Flow_24, _
                                    "Repair assigned work flows.", _
                                    "Appends missing work fields and work centers to all open work orders and trouble tickets after original work flows have been modified."))

        'Metadata Scan
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("SystemMetadataMain.UPDATE.MetadataScan", -1, Nothing)
        ' ShowDatasetResults_CreateListForm opens this key's results in a generic list whose
        ' toolbar hides refresh, save and delete.
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Search_Component_24, _
                                    "Metadata Scan", _
                                    "Checks the Metadata tables and fields in the database to make sure Global Reports generate properly."))

        ' Listed only when the beta privilege flag is on. Its AddCustomModelKeys branch opens a
        ' separate form and returns False, so the menu's own action never runs for this key.
        If Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.CoreUser.BetaFeatures.ConsolidateNumberPlans Then
            helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("NumberPlanUtility.UPDATE.ConsolidateNumberPlans", -1, Nothing)
            helpers.Add(New ActionHelper(helper, My.Resources.Images.Number_24, _
                                    "Consolidate Number Plans.", _
                                    "Combines two distinct number plans, with possible different dial lengths, based off of similar directory numbers."))
        End If

        ' The standard is read with a default of False, so both dynamic billing entries stay
        ' hidden when the setting is missing. Their branches in AddCustomModelKeys can be reached
        ' only through these entries.
        If LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("BillingAccount.UPDATE.CreateAssociatedDynamicRecords", -1, Nothing)
            helpers.Add(New ActionHelper(helper, My.Resources.Images.Accounts_Add_24, _
                                    "Create associated account records.", _
                                    "When moving to Dynamic Billing, this utility allow generic creation of customer code, funded program, and associated account records."))


            ' The CES entry is inside the same condition, so it appears only together with the
            ' associated-records entry above.
            helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("CESRepairs.UPDATE.InsertRepairRequest", -1, Nothing)
            helpers.Add(New ActionHelper(helper, My.Resources.Images.Run_Bill_32, _
                                    "Select CES Dynamic Billing repair option", _
                                    "Provides a list of other dynamic billing repairs to run through CES."))
        End If


        ' Added unconditionally after the conditional blocks, so it is always the last entry.
        helper = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("EquipmentServiceItem.UPDATE.RegenerateItemID", -1, Nothing)
        helpers.Add(New ActionHelper(helper, My.Resources.Images.Services_24, _
                                    "Regenerate Equipment item ID values", _
                                    "Using the current equipment item auto number settings, regenerate all equipment service item ID values.  This is useful after changing the masks based on user preference."))

        ' The caller stores this list in m_actions; nothing else in this file changes it later.
        Return helpers
    End Function

    ''' <summary>
    ''' The custom key that DoAction_ManageCustomActionKey handles itself rather than passing to the
    ''' base. None of the entries in SetActionList uses this key.
    ''' </summary>
    Private Const mc_DeleteLocalStorage As String = "Delete Local Stored Settings"


    ''' <summary>
    ''' Keys other than the local-storage key go to the base implementation unchanged, so adding
    ''' another custom key means adding a branch before the Else.
    ''' </summary>
    Protected Overrides Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)
        If actionKey = mc_DeleteLocalStorage Then
            Try
                ' The Using block disposes the storage manager even when the delete throws, before
                ' the Catch shows the error.
                Using sm As New CAIRS.ControlUtilities.Storage.StorageManager(String.Empty)
                    sm.DeleteAllIsolatedStorage(Me)
                End Using
                ' The success message appears only if DeleteAllIsolatedStorage returns without
                ' throwing.
                DisplayMessage.ShowMessage("Process completed successfully.", MsgBoxStyle.Information, Nothing)
            Catch ex As Exception
                ' Any exception is caught and shown with its message rather than rethrown, so the
                ' menu stays open after a failure.
                DisplayMessage.ShowMessage("Error occurred when trying to delete isolated storage." & vbNewLine & ex.Message, MsgBoxStyle.Critical, Nothing)
            End Try
        Else
            MyBase.DoAction_ManageCustomActionKey(actionKey)
        End If
    End Sub

    ''' <summary>
    ''' Runs before a repair executes. It may open prompts and add entries to modelAction.HashTable.
    ''' Each cancel path returns False straight away, skipping the base call, and every other path
    ''' ends by returning what the base implementation returns.
    ''' </summary>
    Protected Overrides Function DoAction_ManageCustomActionKey_AddCustomModelKeys(ByVal modelAction As Unique.Utilities.ModelState) As Boolean
        ' The chain of ElseIf tests matches one key at a time. A key with no branch adds nothing
        ' and falls through to the base call at the end.
        If modelAction.ActionKey = "BillExecution.SystemAdmin.AddMissingBilledAssignmentRecords" Then
            Dim installDate As FrmDatePicker.SelectedRange = Nothing
            ' The picker form is disposed when the Using block ends; only the returned
            ' SelectedRange is used after that.
            Using dp As New FrmDatePicker("Billed Assignment Install Date")
                installDate = dp.ShowDateTimePicker(Date.Now, False, Nothing)
            End Using
            ' When the picker is cancelled, the method returns before the HashTable is touched, so
            ' Install_Date is never added for a cancelled run.
            If installDate.Cancelled Then Return False
            modelAction.HashTable.Add("Install_Date", installDate.DateTimeSelected)
        ElseIf modelAction.ActionKey = "SetMain.DELETE.RemovePartialsSetsFromFromPorts" Then
            ' A Yes/No prompt. No returns False; Yes falls through to the base call with no keys
            ' added.
            Dim repairSetandIns As MsgBoxResult = DisplayMessage.ShowMessage("Do you wish to proceed with this repair", MsgBoxStyle.YesNo, Nothing)
            If repairSetandIns = MsgBoxResult.No Then
                Return False
            ElseIf repairSetandIns = MsgBoxResult.Yes Then
            End If
        ElseIf modelAction.ActionKey = "BillingAccount.LIST.GetCreationDateOfTheAccount" Then
            ' Same sequence as the billed assignment date prompt, but with a different picker
            ' title; the chosen date is stored under the same Install_Date key.
            Dim installDate As FrmDatePicker.SelectedRange = Nothing
            Using dp As New FrmDatePicker("Temporary Billing Account Created Date")
                installDate = dp.ShowDateTimePicker(Date.Now, False, Nothing)
            End Using
            If installDate.Cancelled Then Return False
            modelAction.HashTable.Add("Install_Date", installDate.DateTimeSelected)

        ElseIf modelAction.ActionKey = "SetButton.LIST.FeatureKeyMapDiscrepancies" Then
            ' The scope question comes first. Answering No skips the picker and sends no date, so
            ' the check runs without a date limit.
            Dim userResponse As DialogResult = DisplayMessage.Show("Limit changes starting with a specified change date?", "Limit change scope", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            Dim limitScope As Boolean = False
            Dim dateSelection As FrmDatePicker.SelectedRange = Nothing
            If userResponse = Windows.Forms.DialogResult.Yes Then
                limitScope = True
                Using dp As New FrmDatePicker("Select last activity date for set records to act upon.")
                    dateSelection = dp.ShowDateTimePicker(Date.Now, False, Nothing)
                    ' Returning inside the Using block still disposes the picker before the method
                    ' exits.
                    If dateSelection.Cancelled Then Return False
                End Using
            End If
            ' limitScope is True only when the user answered Yes and did not cancel the picker, so
            ' dateSelection is always set when this line adds it.
            If limitScope Then
                ' The HashTable key is the name of the Activity_Date schema field, produced by
                ' ToString, not a literal string.
                modelAction.HashTable.Add(Unique.CAIRS.Common.Schema.UserActivityLog.Fields.Activity_Date.ToString(), dateSelection.DateTimeSelected)
            End If

        ElseIf modelAction.ActionKey = "BillingAccount.UPDATE.BillingEndDate" Then
            ' Only Cancel stops the repair; OK falls through to the base call with no keys added.
            Dim result As DialogResult = DisplayMessage.ShowMessage(Me, "This repair will fix an old issue where the undefined Billing End Date was not stamped on the assigned Equipment/Service when the Assignment was deleted." + vbCrLf + "Are you sure you want to proceed ?", "Confirm Repair", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Exclamation, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OKCancel)
            If result = DialogResult.Cancel Then

                Return False
            End If
        ElseIf modelAction.ActionKey = "Connectivity.UPDATE.RepairImportedConnectivity" Then

            ' Same OK/Cancel sequence as the billing end date repair, with different wording.
            Dim result As DialogResult = DisplayMessage.ShowMessage(Me, "This repair will fix an issue with incorrectly imported connectivity data. A backup is recommended before proceeding." + vbCrLf + "Are you sure you want to proceed ?", "Confirm Repair", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Exclamation, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OKCancel)
            If result = DialogResult.Cancel Then

                Return False
            End If
        ElseIf modelAction.ActionKey = "BilledAssignmentAccount.DELETE.TryFixOverlappingRecords" Then
            ' Opens three options. An empty result means no choice was made and the repair is
            ' cancelled. The two flags are derived from the chosen text.
            Using optionSet As New FrmOptionSet()
                Dim selectedOption As String = optionSet.ShowSelectOption(Me, _
                    "Report only - Do not fix errors", _
                    "Fix errors automatically when possible - Report on all errors.", _
                    "Fix errors automatically when possible - Report on manual fixes only.")
                If selectedOption = String.Empty Then Return False
                ' Worked through the three options: "Report only" gives FixErrors False and
                ' ReportOnFixedErrors True; "Fix … Report on all errors" sets both True; "Fix …
                ' manual fixes only" gives FixErrors True and ReportOnFixedErrors False.
                modelAction.HashTable("DBUtility_FixErrors") = (selectedOption = "Fix errors automatically when possible - Report on manual fixes only." OrElse selectedOption = "Fix errors automatically when possible - Report on all errors.")
                ' Assignment by indexer rather than Add, so both keys are set each time, whatever
                ' the HashTable held before.
                modelAction.HashTable("DBUtility_ReportOnFixedErrors") = (selectedOption = "Report only - Do not fix errors" OrElse selectedOption = "Fix errors automatically when possible - Report on all errors.")
            End Using


        ElseIf modelAction.ActionKey = "NumberPlanUtility.UPDATE.ConsolidateNumberPlans" Then
            ' The consolidation work happens in its own form. This branch always returns False, so
            ' the menu's own action never runs for this key.
            Dim npmf As New FrmConsolidateNumberPlansMain(Nothing, 0, Nothing)
            npmf.ShowCustom()
            Return False
        ElseIf modelAction.ActionKey = "BillingAccount.UPDATE.CreateAssociatedDynamicRecords" Then

            ' The notice is informational only, with an OK button; the user can still cancel at
            ' the date picker that follows.
            DisplayMessage.ShowMessage(Me, "Utility will exclude creating new customer code billed assignment association records for billed assignment accounts closed prior to date selected.", "Important Notice", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Exclamation, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)

            Dim installDate As FrmDatePicker.SelectedRange = Nothing
            ' Works out the most recent October 1 that is at least about a year back. The month of
            ' the date 365 days ago is usually the current month. If it is October, November or
            ' December, October 1 of the current year is used; otherwise October 1 of last year.
            ' For example, in November, 11 >= 10 gives October 1 this year; in March, 3 < 10 gives
            ' October 1 last year.
            Dim defaultDate As Date = Date.Now.AddDays(-365)
            If defaultDate.Month >= 10 Then
                defaultDate = New Date(Date.Now.Year, 10, 1)
            Else
                defaultDate = Date.Now.AddYears(-1)
                defaultDate = New Date(defaultDate.Year, 10, 1)
            End If

            ' Make sure the user wants to exclude these accounts
            Using dp As New FrmDatePicker("Exclude record closed prior to")
                ' The computed October 1 is only the picker's starting value; the user may choose
                ' any other date.
                installDate = dp.ShowDateTimePicker(defaultDate, False, Nothing)
            End Using
            If installDate.Cancelled Then Return False
            ' .Date drops the time of day, so FromDate carries only the calendar date the user
            ' picked.
            modelAction.HashTable.Add("FromDate", installDate.DateTimeSelected.Date)

        ElseIf modelAction.ActionKey = "CESRepairs.UPDATE.InsertRepairRequest" Then

            ' Have user pick the type
            Dim repairType As String = FrmOptionSet.ShowSelectOption(Me, _
                    "Summarize Calls and Move to Charge and Transfer tables", _
                    "Recreate BillingPeriodImportedTransfer records.", _
                    "Delete and Recreate BillingPeriodImportedTransfer records (with data loss).")
            ' A null or empty choice means the option dialog was dismissed, and the request is
            ' cancelled before any key is set.
            If String.IsNullOrEmpty(repairType) Then Return False
            ' ReturnValue starts at False and is set to True only for the data-loss option below.
            modelAction.HashTable("ReturnValue") = False
            ' The three labels must match the option texts shown above exactly. A label that
            ' matched no Case would leave Value unset while ReturnValue stays False.
            Select Case repairType
                Case "Summarize Calls and Move to Charge and Transfer tables"
                    modelAction.HashTable("Value") = Unique.DTO.Table.CESRepairQueue.RepairType.SummarizeAndTransferCalls
                Case "Recreate BillingPeriodImportedTransfer records."
                    modelAction.HashTable("Value") = Unique.DTO.Table.CESRepairQueue.RepairType.RelinkBillingPeriodImportedTransfer
                Case "Delete and Recreate BillingPeriodImportedTransfer records (with data loss)."
                    ' Both recreate options send the same RepairType. Only ReturnValue True tells
                    ' the delete-and-recreate option apart from the plain recreate.
                    modelAction.HashTable("Value") = Unique.DTO.Table.CESRepairQueue.RepairType.RelinkBillingPeriodImportedTransfer
                    modelAction.HashTable("ReturnValue") = True
            End Select

        End If
        ' Every branch that did not return early ends here, so the base class gets the final say
        ' on whether the action proceeds.
        Return MyBase.DoAction_ManageCustomActionKey_AddCustomModelKeys(modelAction)
    End Function

    ''' <summary>
    ''' Runs after a repair finishes. Two keys get local follow-up; every other key gets only the
    ''' base behaviour. These two branches do not call the base.
    ''' </summary>
    Protected Overrides Sub DoAction_ManageCustomActionKey_ActionSuccessful(ByVal modelAction As Unique.Utilities.ModelState)
        If modelAction.ActionKey = "Maintenance.SystemCheckDefaults" Then
            ' The system settings are reloaded after the defaults repair, because that repair
            ' writes missing settings to the database.
            StartupManager.LoadAllSystemSettings()

        ElseIf modelAction.ActionKey = "CESRepairs.UPDATE.InsertRepairRequest" Then
            ' Check if successful.
            Dim success As Boolean = Unique.Utilities.ConvHelper.TryBoolean(modelAction.HashTable("Successful"), False)

            ' "Successful" is converted with a False default, so a missing or unconvertible value
            ' is treated as a failed request and shows this message.
            If Not success Then
                DisplayMessage.ShowMessage(Me, "Failed to add repair request. Same repair may have already been requested.", "Request Failed", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Information, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            End If
        Else
            ' Keys with no local follow-up keep the base class's success handling.
            MyBase.DoAction_ManageCustomActionKey_ActionSuccessful(modelAction)
        End If
    End Sub

    ''' <summary>
    ''' Picks the list form used to show rows returned by a repair. Two keys get their own forms,
    ''' and every other key gets the base class's form.
    ''' </summary>
    Protected Overrides Function DoAction__ActionSuccessful_ShowDatasetResults_CreateListForm(ByVal modelAction As Unique.Utilities.ModelState) As FrmGenericListMain
        Select Case modelAction.ActionKey
            Case "BilledAssignmentAccount.DELETE.TryFixOverlappingRecords"
                ' A new form is created on each call, so every run shows its results in a fresh
                ' window.
                Return New FrmConfiguredItemOverlappingAccountListMain

            Case "SystemMetadataMain.UPDATE.MetadataScan"
                ' The toolbar settings come from MetadataScanFormSettings. The action set is built
                ' with an empty name and Nothing for every other argument.
                Return New FrmGenericListMain(MetadataScanFormSettings(), New CAIRS.ControlUtilities.Generic.UniqueActionSet(String.Empty, Nothing, Nothing, Nothing, Nothing, Nothing))

            Case Else
                ' Any key not listed above gets the default list form from the base class.
                Return MyBase.DoAction__ActionSuccessful_ShowDatasetResults_CreateListForm(modelAction)
        End Select
    End Function

    ''' <summary>
    ''' Shared because it uses no instance state. It builds a fresh settings object on each call for
    ''' the metadata results list.
    ''' </summary>
    Private Shared Function MetadataScanFormSettings() As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        ' Setup the toolbar settings.
        Dim settings As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Metadata Scan Results", 0)
        ' Refresh, save-and-close, save-and-new and delete are all hidden, so the scan results can
        ' only be viewed in this list.
        settings.HideRefreshAction = True
        settings.HideDefaultSaveAndCloseAction = True
        settings.HideDefaultSaveAndNewAction = True
        settings.HideDefaultDeleteAction = True

        Return settings
    End Function
End Class
