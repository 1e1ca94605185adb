' Brings a database's configuration up to a known baseline. It inserts missing system settings,
' deletes retired ones and converts one legacy setting. It makes sure a VIP TCO group exists when
' toll tickets are on, seeds missing auto-number components, and adds service manager process
' records or fills in their missing fields; then it empties the CESRepairQueue table. RunRepair
' opens one connection and passes it in turn to six DoWork calls, and the order matters: the
' settings step writes UseTollTicketOption and the two control number masks, which the toll ticket
' and auto-numbering steps read back from the database. Stored values are mostly left alone:
' existing settings only get their category and description synced, and existing service records
' only get null fields filled.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting.AutoNumber
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting.System
Imports Unique.CAIRS.Common.Helpers.Table.Settings
Imports Unique.CAIRS.Common.Helpers.Table.Settings.ServiceManagerConfiguration
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.SysSettings
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.DTO.Table.ServiceManagerLogging
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass.Progress
Imports Unique.Utilities.VBHelper.Framework

Namespace Helpers.DAOCore.Repair.Settings
	''' <summary>
	''' Implements the database repair contract. The only state it holds is the DAO manager used to
	''' open the connection that RunRepair shares with the nested helper classes. Each nested class
	''' is a small worker with a shared DoWork entry point that builds a private instance around
	''' that connection and runs its steps.
	''' </summary>
	Public Class UpdateSystemDefaultSettings
		Implements Base.IDatabaseRepair

#Region " Members "
		''' <summary>
		''' Set once by a constructor and only read through the DAOManager property; RunRepair uses
		''' it to create the connection for all setup steps. DeletePendingRepairQueue does not use
		''' it.
		''' </summary>
		Private m_daoManager As IDAOManager
		Private ReadOnly Property DAOManager As IDAOManager
			Get
				Return m_daoManager
			End Get
		End Property
#End Region


		''' <summary>
		''' Uses the caller's manager as given. Nothing checks it here, so passing Nothing only
		''' fails later, when RunRepair calls CreateConnectionManager on it.
		''' </summary>
		Public Sub New(ByVal p_daoManager As IDAOManager)
			m_daoManager = p_daoManager
		End Sub

		''' <summary>
		''' Builds a general DAO manager, passing Nothing to the factory, for callers that have no
		''' manager of their own to inject.
		''' </summary>
		Public Sub New()
			m_daoManager = DAOFactory.CreateGeneralDAOManager(Nothing)
		End Sub


		''' <summary>
		''' Interface entry point. The model state argument is not used at all; the call goes
		''' straight to the progress overload, so any model state gives the same result.
		''' </summary>
		Public Sub RunRepair(p_modelState As ModelState, p_progress As IProgressMessage) Implements Base.IDatabaseRepair.RunRepair
			Me.RunRepair(p_progress)
		End Sub

		''' <summary>
		''' Posts one message before any work and no further progress afterwards. The progress
		''' object is used directly, so it must not be Nothing.
		''' </summary>
		Public Sub RunRepair(p_progress As IProgressMessage)
			p_progress.UpdateProgressMessage("Updating system default settings.")
			Me.RunRepair()

		End Sub
		''' <summary>
		''' Runs every setup step, then clears the repair queue. The steps share one open
		''' connection. Reordering them is not neutral: SetupTollTickets reads UseTollTicketOption,
		''' and SetupAutoNumbering reads the two control number masks, from the database, and
		''' SetupSystemSettings is what inserts those rows when they are missing.
		''' </summary>
		Public Sub RunRepair()
			' The connection is opened here and disposed at End Using, after the last setup step.
			' The helpers only borrow it and never dispose it themselves.
			Using cnx As IConnectionManager = DAOManager.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
				' Must come first: it writes the settings rows that the toll ticket and
				' auto-numbering steps look up by name on this same connection.
				SetupSystemSettings.DoWork(cnx)
				' Reads UseTollTicketOption, which the previous step has just ensured exists. When
				' it is not true, this step changes nothing.
				SetupTollTickets.DoWork(cnx)
				' Only components that have no auto-number row yet are seeded. The toll ticket
				' components copy their masks from the settings inserted in step one.
				SetupAutoNumbering.DoWork(cnx)
				' Adds missing service manager processes, fills null timing and disabled fields on
				' existing ones, and deletes a few retired process names.
				SetupServiceManager.DoWork(cnx)
				' Runs after the settings step, which has already tried twice to put
				' Exclude_Zero_Cost_Billing under Billing. It therefore only changes something if
				' the row still carries the Subscriber Portal category.
				MoveExcludeZeroCostBillsSettingToBillingCategory.DoWork(cnx)
				AdditionalDefaults.DoWork(cnx)
			End Using

			' Runs after the shared connection has been disposed, through a DAO manager of its
			' own. The count of deleted rows that it returns is discarded here.
			DeletePendingRepairQueue()
		End Sub

		''' <summary>
		''' Builds a plain DELETE FROM CESRepairQueue with no WHERE clause, so every queued row is
		''' removed whatever it holds. Returns the affected row count reported by ExecuteNonQuery.
		''' </summary>
		Private Function DeletePendingRepairQueue() As Integer
			' A fresh general manager is created here instead of the injected m_daoManager, so
			' this delete never goes through the manager supplied to the constructor.
			Dim generalDaoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)

			Dim queueCommand As ICommandBuilder = generalDaoManager.CreateCommandBuilder
			queueCommand.Append("DELETE FROM ")
			queueCommand.Append("CESRepairQueue")
			Using queueDbCommand As DbCommand = queueCommand.BuildDbCommand(True)
				Dim queueDeletedRows As Integer = generalDaoManager.ExecutionManager.ExecuteNonQuery(queueDbCommand)
				Return queueDeletedRows
			End Using
		End Function

		''' <summary>
		''' Brings the system settings table in line with the lists below. A snapshot of all
		''' settings is loaded once. Each AddSystemSettingIfMissing call then either inserts a
		''' missing name or syncs the category and description of an existing row,
		''' RemoveSystemSettingIfFound deletes retired names, and one legacy boolean setting is
		''' converted into its replacement. Stored values of existing settings are never
		''' overwritten.
		''' </summary>
		Friend Class SetupSystemSettings

#Region " Members "
			''' <summary>
			''' Snapshot of every setting as it was when the constructor ran. It is never refreshed,
			''' so inserts, deletes and category changes made later in this run are invisible to it.
			''' A second AddSystemSettingIfMissing call for the same name in one run would still
			''' treat that name as missing.
			''' </summary>
			Private m_allSettings As AllSystemSettings
			''' <summary>
			''' Borrowed connection from the caller. Every AddRecord, DeleteRecord, UpdateCategory
			''' and LoadAllSettings here is built on it, and this class never disposes it.
			''' </summary>
			Private m_cnx As IConnectionManager
#End Region

			''' <summary>
			''' The only way in, because the constructor is private. Building the instance loads the
			''' snapshot first, so the add, remove and convert helpers always have it ready when
			''' AddSystemSettings runs.
			''' </summary>
			Public Shared Sub DoWork(p_cnx As IConnectionManager)
				Dim setupSetting As New SetupSystemSettings(p_cnx)
				setupSetting.AddSystemSettings()
			End Sub

			''' <summary>
			''' Loads all existing settings through LoadAllSettings on the shared connection and
			''' disposes the loader at once. Only the returned AllSystemSettings object is kept.
			''' </summary>
			Private Sub New(p_cnx As IConnectionManager)
				m_cnx = p_cnx
				Using buildExistingSettings As New LoadAllSettings(m_cnx)
					m_allSettings = buildExistingSettings.LoadAll
				End Using
			End Sub

			''' <summary>
			''' Applies the per-category lists in a fixed order, and some of that order matters.
			''' Billing inserts Exclude_Zero_Cost_Billing before SubscriberPortal moves its
			''' category. System inserts Auto Authorize Subscriber under System and then moves it to
			''' Subscriber Portal. TollTickets must run within this step so that the later toll
			''' ticket and auto-numbering steps find their settings.
			''' </summary>
			Private Sub AddSystemSettings()
				AddSystemSettings_Billing()
				AddSystemSettings_CallRecords()
				AddSystemSettings_ConfiguredItems()
				AddSystemSettings_Dropdown()
				AddSystemSettings_Email()
				AddSystemSettings_Facilities()
				AddSystemSettings_Export()
				AddSystemSettings_FormLayout()
				AddSystemSettings_HiddenSystem()
				AddSystemSettings_Log()
				AddSystemSettings_VendorMediaImport()
				AddSystemSettings_Startup()
				AddSystemSettings_SubscriberPortal()
				AddSystemSettings_Switch()
				AddSystemSettings_System()
				AddSystemSettings_TollTickets()
				AddSystemSettings_WorkOrder()
				AddSystemSettings_Solr()
				AddSystemSettings_CallRecordArchive()
				AddSystemSettings_CustomReport()
				AddSystemSettings_RemedyInterface()

				' Runs after all settings are in place. It is given no connection, so it does not
				' run on m_cnx and is not governed by that connection's lifetime.
				Unique.Framework.SystemFeature.ImportSystemFeature.DoImport()

			End Sub

			''' <summary>
			''' Each AddSystemSettingIfMissing call below only supplies a default for a new
			''' database. For a setting that already exists, the value given here is ignored and
			''' only the category and description are synced. Editing a default value therefore
			''' changes nothing on existing systems, while editing a description rewrites the stored
			''' text on the next repair run.
			''' </summary>
			Private Sub AddSystemSettings_Billing()

				' Retired names are deleted without checking the snapshot first. A name that is
				' already gone simply reaches DeleteSetting again on every run.
				RemoveSystemSettingIfFound("Bill Distribution Folder Path")
				AddSystemSettingIfMissing("Enable Automatic Official Billing", "True", "Billing", "If true then it enables official billing", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Enable Automatic Unofficial Billing", "True", "Billing", "If true then it enables unofficial billing", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' The default is an empty string, so a new database starts with no first
				' unofficial billing date stored.
				AddSystemSettingIfMissing("First_Unofficial_Billing_Date", String.Empty, "Billing", "This is the first day of unofficial billing for the system.  Nothing before this date on an unofficial account will be billed.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				RemoveSystemSettingIfFound("Bill Missing Authcode by Extension")
				AddSystemSettingIfMissing("Validate New Equipment To Account", "True", "Billing", "If true then the new Equipment is validated to the Accounts' One Time and Recurring Charges", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Distribute Bills To Folder", "False", "Billing", "If True, then the 'Deliver Bills' process in CES will distribute bills to the folder specified in the 'Bill Distribution Folder Path from CES' setting", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Distribute Bills To Printer", "False", "Billing", "If True, then the 'Deliver Bills' process in CES will distribute bills by printing them to the printer.  The settings in each account record will determine which accounts get a printed bill.  This setting is useful when used in conjuntion with an envelope stuffing machine so that bills can be mailed.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Distribute Bills To Email", "False", "Billing", "If True, then the 'Deliver Bills' process in CES will distribute bills by email.  The settings in each account record will determine which accounts get an email.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Bill Distribution Folder Path from CES", "", "Billing", "If the 'Distribute Bills To Folder' setting is True, then this is the folder of CES Server that the bill files will be distributed to.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Bill Distribution Folder Path from SP", "", "Billing", "If the 'Distribute Bills To Folder' setting is True, then this is the root folder path of IIS Server that the bill files were distributed to.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Bill Distribution Folder for SP", "", "Billing", "If the 'Distribute Bills To Folder' setting is True, then this is the folder name the bill files were distributed to for SP.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Bill Distribution Folder Path from LORVEBEX", "", "Billing", "Folder of LORVEBEX Server where vendor imported files are downloaded to.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Upload file block size", "", "Billing", "Setting which deternimes upload block size of imported file. The minimum block size is (1024) 1K regardless of setting.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				RemoveSystemSettingIfFound("SPVirtualDirectoryPath")
				AddSystemSettingIfMissing("Months To Keep Official Bill Files", "60", "Billing", "If the 'Distribute Bills To Folder' setting is True, then this setting determines how many months to keep those files for official accounts.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Months To Keep Unofficial Bill Files", "60", "Billing", "If the 'Distribute Bills To Folder' setting is True, then this setting determines how many months to keep those files for official accounts.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Auto set Delete Date to Installed Date for One-time charges on Equipment/Services", "False", "Billing", "If this setting is True, then when any one-time charge for equipment/service is installed the delete date will also be auto populated with the same install date.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Filter Organizations By Account", "False", "Billing", "Is organization drop down filtered by account?", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Operator Assisted Call Text", "Operator Assisted", "Billing", "Use this setting to specify the ""Call Type"" in the Call Record for Operator Assisted calls.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' The range 0 to 4 appears only in the description text. The minimum and maximum
				' passed to the add, 1 and 1, are the same placeholder pair used by most settings
				' here.
				AddSystemSettingIfMissing("Precision for Minutes Summary in Billing Reports", "4", "Billing", "Use this setting to specify the number of decimal places of values for Average Minutes and Total Minutes in Billing Reports. Default = 4. Set value should be (0-4)", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Reset Official Bill Balance Every Fiscal Year", "False", "Billing", "If True, the previous balance on the first bill of a fiscal year for an official account will reset to zero, so that the balance for each fiscal year starts at zero.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Reset Official Bill Balance Every Bill", "False", "Billing", "If True, the previous balance on every official bill will reset to zero, and will not carry any balance forward.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Log All Unbilled Accounts In Billing Cycle", "False", "Billing", "If True, any account that does not get billed during a billing cycle will get logged.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Fill Organization from Call Accounts", "True", "Billing", "If True, then this setting causes the organization for the primary record to update based on changes to the call account organization.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Fill Organization from Equipment and Service Accounts", "True", "Billing", "If True, then this setting causes the organization for the primary record to update based on changes to the equipment and service account organization.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Exclude_Zero_Cost_Billing", "False", "Billing", "Exclude zero cost items on the bill.  ", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Bill official calls from prior fiscal years", "False", "Billing", "If True, official calls from prior fiscal years will be included in official bills.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Auto Fill Install Date for new Assigned Equipment and Services", "True", "Billing", "If True, the install date will be filled out automatically when adding new equipment and services.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' CStr(False) yields the text False, the same value that other settings pass as a
				' literal string.
				AddSystemSettingIfMissing("Use Funded Program", CStr(False), "Billing", "If True, menu items for funded program will become available in cairs.net and Subscriber Portal.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Return top Phone Number for Account", "False", "Billing", "If True, first phone number found related to the account will be returned in the account status bar during initial load.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Allow Negative Funding Amounts for Official", "False", "Billing", "If True, funding can be entered as a negative amount for official accounts.  This is useful to correct clerical errors in cases where the previous funding has already been applied.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' The description comes from ValueHelper. Because descriptions are compared on
				' every run, any change to that helper's text is written into existing rows on the
				' next repair.
				AddSystemSettingIfMissing("Official Billing System", "Classic", "Billing", ValueHelper.OfficialBillingSystem.SettingDescription(), DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' The interpolated literal spans source lines, so its line breaks and leading
				' indentation are part of the stored description. They take part in the exact
				' comparison on each run. The enum member names are read through ToString, so
				' renaming a member also changes the description and triggers an update.
				AddSystemSettingIfMissing("Use Enhanced Customer Codes", "False", "Billing", $"If True, the customer codes will be the used to relate everything that is billed with related accounts.  
                        This setting is valid only the {DTO.Table.Billing.OfficialBillingSystem.Dynamic.ToString()} billing system is being used.  
                        The {DTO.Table.Billing.OfficialBillingSystem.Classic.ToString()} billing system does not honor this setting.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Discard Original Billing Data After Finalize", "False", "Billing", $"If True, the active data will be deleted when a billing run is Finalized. When the billing run is created, a historical copy of the data is made, which is kept for reporting purposes.  
                        This setting is valid only the {DTO.Table.Billing.OfficialBillingSystem.Dynamic.ToString()} billing system is being used.  
                        The {DTO.Table.Billing.OfficialBillingSystem.Classic.ToString()} billing system does not honor this setting.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' This multi-line literal also stores its embedded newline and indentation.
				' Reformatting the source lines changes the text and causes a description update
				' on every existing database.
				AddSystemSettingIfMissing("Customer Code Association Repair", "True", "Billing", "If True, this will ensure all orders/troubles that have a Customer Code also have a Customer Code Billed Assignment Association record. 
                        If they do not, one will be created. This check will happen before a bill is run.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Bulk Insert Block Size", "10000", "Billing", "Setting which determines block size of records to import from a vendor invoice file into database. The minimum block size is 1K records regardless of setting.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Allow Negative Balances for Dynamic Billing", "False", "Billing", "If True, a billing run will only bill to the default account if no accounting information can be found.  Charges will continue to accrue on the related customer code and account even if the balance is negative.  This setting applies only to dynamic billing.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' Deletes a setting named Version on every run. Nothing in this file reads or
				' writes that name otherwise.
				RemoveSystemSettingIfFound("Version")
				AddSystemSettingIfMissing("Use_Foreign_Currency", "False", "Billing", "Use exchange rate table when determining real cost in current currency denomination. Default = False", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Current_Currency_Symbol", "", "Billing", "Main currency symbol used for all pricing. Value could include $, ¥, €, and £", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Foreign_Currency_Symbol", "", "Billing", "Foreign currency symbol used for showing original cost of call record in foreign country. Value could include $, ¥, €, and £", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Foreign_Currency_Expiration_Warning", "True", "Billing", "When exchange rates set are out of date, Administrators can be notified with setting. Default = True", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Days_Till_Expiration_Warning", "355", "Billing", "Set number of days after last exchange rate is in effect before Foreign_Currency_Expiration_Warning. Default = 355", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' Placed inside the billing list so that the replacement rounding setting is
				' created, or its legacy predecessor removed, before the related last-digit
				' rounding setting is added.
				ConvertSetting_CallPricingDigitsToRoundAfterDecimal()
				AddSystemSettingIfMissing("Always Round Last Digit Up", "False", "Billing", "If True, the last digit of the cost after the decimal that is included based on the Digits to Round After Decimal system setting is always rounded up if there are any digits past that digit greater than zero.  If False (the default value), the original rounding rules apply.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub
			''' <summary>
			''' Call record pricing defaults. As everywhere in this class, existing values are kept
			''' and only category and description are synced.
			''' </summary>
			Private Sub AddSystemSettings_CallRecords()
				AddSystemSettingIfMissing("Update_CallRecords_from_DirectoryLine", "False", "Call Records", "If true then call record updated from Direcory Line not from Billed Assignment Accounts", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Update_Missing_Billing_Subscriber_From_DirectoryLine", "False", "Call Records", "If true then Update call record with subscriber from Set if subscriber is not found on Billed Assignment Accounts.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Unit_Value", "100", "Call Records", "Currency units, ie. 100 cents to 1 dollar. Default = 100", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Billing_Interval", "0", "Call Records", "Bill according to the interval selected. Default = 0; 0 = 1 second billing, 1 = 6 second billing, 2 = per minute billing. ", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Round_First_Minute", "False", "Call Records", "Round up first minute of call record for billing. Default = False", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Round_to_Next_Period", "False", "Call Records", "Round up to next period of call record for billing. Default = False", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Archive_Bulk_Size", "10000", "Call Records", "Set number of Call Record for each Bulk Copy when archiving or restoring. Default = 10000", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Use Primary Billing Site in Number Plan for Call Record Update", "False", "Call Records", "Allows for the same number to exist in different sites for call record billing.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Use Site Specific Unit Interval Settings", "False", "Call Records", "Use site specific unit and interval settings for call record pricing.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Update Auth Code Calls by Extension If Missing", "False", "Call Records", "If the authorization code on a call record is missing from the authorization code table, changing the value of this setting to True will cause it to update the call record based on the extension instead.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' The default is the run date turned into text with the current culture's short
				' date format. It is stored only when the setting is first inserted, so the value
				' records when the first repair created it, and later runs leave it unchanged.
				AddSystemSettingIfMissing("Start Call Pricing Date", CStr(Now.Date()), "Call Records", "Call Records starting from this date are priced by automated pricing.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Call Pricing Source", "Standard", "Call Records", ValueHelper.CallPricingSource.SettingDescription(), DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub
			''' <summary>
			''' Replaces the legacy boolean Do Not Round to Two Decimals setting with a numeric
			''' digit count. Legacy True (do not round to two) becomes 4, legacy False becomes 2,
			''' and anything else, or no legacy row, falls back to 2.
			''' </summary>
			Private Sub ConvertSetting_CallPricingDigitsToRoundAfterDecimal()

				' Built with OrdinalIgnoreCase, so stored values such as True, TRUE or true all
				' map to 4, while any spelling of false maps to 2.
				Dim oldNewValueSet As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
				oldNewValueSet.Add("true", "4")
				oldNewValueSet.Add("false", "2")
				' Worked example: a legacy row holding TRUE and no new row gives Digits to Round
				' After Decimal = 4, and the legacy row is then deleted. A legacy row holding yes
				' misses the map and gives the fallback, 2.
				ConvertSystemSettingIfNeeded(
					"Digits to Round After Decimal",
					"Do Not Round to Two Decimals",
					oldNewValueSet,
					"2",
					"Billing",
					"Determines the number of digits to round call record cost or vendor imported charges, from 0 to 4 digits.  Values greater than 4 will be set to 4, and values less than 0 will be set to 0.  Setting this value to NONE (or any other non-numeric value) will prevent rounding, but any digits beyond 4 after the decimal will be truncated.  Replaces the old 'Do Not Round to Two Decimals' system setting.",
					DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting,
					1,
					1)
			End Sub

			''' <summary>
			''' Settings for configured items. The last one takes its description from ValueHelper,
			''' so that text is kept in sync on every run.
			''' </summary>
			Private Sub AddSystemSettings_ConfiguredItems()
				AddSystemSettingIfMissing("SL100_CS2100_CallPickUpGroup_UseLinkLEN", "False", "Configured Items", "Manages Call Pickup Group Name to be that of the lowest Port in group. Default = False", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Group_Terminals_By_Room", "False", "Configured Items", "Group Terminals by Room. Default = False", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' An Integer 0 is passed for the String value parameter. VB converts it
				' implicitly, so the stored default is the text 0.
				AddSystemSettingIfMissing("Default_Publish_Option", 0, "Configured Items", "Sets the Default Publish Option in Configured Sets. Default = 0; 0 = Published; 1 = Non_Published; 2 = Classified; 3 = Temporary; 4 = Alternate", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Clear Buttons when Changing SetType", "False", "Configured Items", "DEFAULT= False. Allows sets buttons to clear when changing from same settype category to same settype category, ie. Digtial to Digital", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("VoIp_Switches_Share_Number_Plan_Listings", "False", "Configured Items", "Set to True if TDM sets share same number plans as VoIP sets", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Connectivity Required", "True", "Configured Items", "Set to True if connectivity is required for configured items.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Connectivity for Standard Sets", "Directory", "Configured Items", ValueHelper.ConnectivityForStandardSets.SettingDescription(), DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)

			End Sub
			''' <summary>
			''' Facilities defaults. The default for dedicated plant is derived from an enum rather
			''' than typed as a literal.
			''' </summary>
			Private Sub AddSystemSettings_Facilities()

				AddSystemSettingIfMissing("Prevent Duplicate Binding Posts in Terminal", "False", "Facilities", "Prevent binding posts with the same number to exist within the same terminal. Default = False", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Show Nearest Building Button in Facilities", "False", "Facilities", "Display Nearest Building button in facilities control when using lat and long. Default = False", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' The stored default and every value named in the description are enum member
				' names with underscores removed by StringManip. Renaming a DedicatedPlant member
				' changes both, but only the description is rewritten on existing databases; a
				' stored value keeps its old text.
				AddSystemSettingIfMissing("Dedicated Plant Default Value", StringManip.RemoveUnderscoresFromText(DTO.Table.CrossConnect.DedicatedPlant.Unassigned.ToString()), "Facilities", $"When creating new connectivity, this setting determines the default dedicated plant option.  Possible values are {StringManip.RemoveUnderscoresFromText(DTO.Table.CrossConnect.DedicatedPlant.Unassigned.ToString())}, {StringManip.RemoveUnderscoresFromText(DTO.Table.CrossConnect.DedicatedPlant.Yes.ToString())}, and {StringManip.RemoveUnderscoresFromText(DTO.Table.CrossConnect.DedicatedPlant.No.ToString())}.  If the value does not match, the system will default to {StringManip.RemoveUnderscoresFromText(DTO.Table.CrossConnect.DedicatedPlant.Unassigned.ToString())}", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub

			''' <summary>
			''' Export defaults. The width bounds 50 to 300 appear only in the description; the
			''' minimum and maximum arguments are again 1 and 1.
			''' </summary>
			Private Sub AddSystemSettings_Export()

				AddSystemSettingIfMissing("Default PDF to Landscape", "False", "Export", "When True, PDF files generated by cairs.net will export In landscape orientation instead Of portrait. Default = False", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("PDF Landscape Width", "150", "Export", "Default PDF Landscape Width (MAX=300, MIN = 50).This setting will be used when the ""DefaultPDFToLandscape"" setting is set to ""TRUE""", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("PDF Portrait Width", "100", "Export", "Default PDF Portrait Width (MAX=300, MIN=50).  This setting will be used when the ""DefaultPDFToLandscape"" setting is set to ""FALSE""", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Prompt for PDF Page Orientation", "False", "Export", "When True, the user will be prompted in Cairs.net when a PDF file is generated, whether they want it in Landscape or Portrait", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)

			End Sub

			''' <summary>
			''' Dropdown display options. Note that the category text is DropDown with a capital D,
			''' and it must match exactly or every run rewrites it.
			''' </summary>
			Private Sub AddSystemSettings_Dropdown()
				AddSystemSettingIfMissing("Exclude_Site_Path_from_Site_Name", "True", "DropDown", "If true then the Site Path to show as a separate column in the site dropdown instead of concatenating it with the Site Name", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Exclude_Organization_Path_from_Organization_Name", "False", "DropDown", "If true then the Organization Path to show as a separate column in the Organization dropdown instead of concatenating it with the Organization Name", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Include Misc Fields In Organization Dropdown", "False", "DropDown", "If true then the Misc fields from Organization will show as separate columns in the organization dropdown for reference purposes.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Include Account Number In Organization Dropdown", "False", "DropDown", "If true then the accounts associated with organizations will show as a separate column in the organization dropdown for reference purposes.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Include Organization Code with Name in Organization Dropdown", "False", "DropDown", "If true then the code for an organization will show in front of the organization name in the same column in the organization dropdown.  This will also show the code in grids where the user can use the dropdown to choose the organization.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Include Rank In Subscriber Dropdown", "False", "DropDown", "If true the Rank of each Subscriber will be displayed on the Subscribers dropdown.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub

			''' <summary>
			''' Mail delivery defaults. The authentication name and password default to empty
			''' strings, so a new database has no credentials stored.
			''' </summary>
			Private Sub AddSystemSettings_Email()
				AddSystemSettingIfMissing("Domain_Name", "localhost", "EMail", "The domain name of local SMTP Server", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Server_PORT", "25", "EMail", "SMTP Server Port Number", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("SMTP_Admin_Name", "Administrator", "EMail", "Sender's Name", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("SMTP_Admin_Address", "Admin@admin.org", "EMail", "Sender's Email Address", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("User_AUTH_Required", "True", "EMail", "If true then it requires User Name and Password", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("User_Name", "", "EMail", "SMTP Authentication User Name", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("User_Password", "", "EMail", "SMTP Authentication Pass Word", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Use_SSL", "False", "EMail", "If true then it uses SSL", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Enable_Email", "False", "EMail", "If true then the cairs.net system can send email", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Enable_Email_Logging", "True", "EMail", "If true then when emails fail to send they will be logged into the EmailLogging table.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Filter Email By User Organization", "True", "EMail", "If true emails going to cairs users will be filtered by the organization they are assigned to and the work order organization.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Customer Code Admin Address", "", "EMail", "Sender's Email Address", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Use Customer Code Email TO List", "False", "EMail", "If False the send TO list for auto generated customer code email will be from the subscribers emails related to the TCO group associated to the customer code instead of from the customer code email list", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' The value is the SecurityProtocolType member name read through ToString, which
				' gives Tls12, one of the values that the description lists as valid.
				AddSystemSettingIfMissing("Email Security Protocol Type", System.Net.SecurityProtocolType.Tls12.ToString(), "EMail", "Ignored if Use_SSL = False.  Valid values for Email Security Protocol Type include the following: Ssl3, Tls, Tls11, and Tls12.  Tls12 is the recommended setting and is the default value.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)

			End Sub
			''' <summary>
			''' Both defaults come from CStr(False), which stores the text False.
			''' </summary>
			Private Sub AddSystemSettings_FormLayout()
				AddSystemSettingIfMissing("Require Permissions For Form Layout", CStr(False), "FormLayout", "Determines whether or not permissions are required to save form layouts.  The action key is FormLayout.UPDATE", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Default Form Layout To Admin Layout", CStr(False), "FormLayout", "Determines whether or not the default layout for forms that can have a saved layout will default to the layout set up by the administrator for all forms.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub

			Private Sub AddSystemSettings_HiddenSystem()
			End Sub

			''' <summary>
			''' Activity log defaults. The directory default is a fixed local path, written only
			''' when the setting is first created.
			''' </summary>
			Private Sub AddSystemSettings_Log()
				AddSystemSettingIfMissing("Activity_Log_Directory_Path", "C:\Northwind2\Setting\CairsDotNet", "Activity Log", "File Path", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Max_Activity_Log_Size_MB", "1", "Activity Log", "Max File Size", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Max_Days_To_Keep_Activity_Log", "4", "Activity Log", "Max Days", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Min_Days_To_Keep_Activity_Log", "2", "Activity Log", "Min Days", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Disable_All_Activity_Logging", CStr(False), "Activity Log", "Determines whether or not activity logging is disabled for the entire system", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Log_New_Record_Field_Details", CStr(True), "Activity Log", "Determines whether or not to log the field data for newly created records.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Diagnostic Logging", CStr(False), "Activity Log", "Logging used for Diagnostic purposes. This will degrade system performace if left on.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' The literal continues over a source line break, so the stored description
				' includes that newline and the indentation of the following source line.
				AddSystemSettingIfMissing("Security Monitor TimeOut After", "10", "Activity Log", "Duration in minutes to wait before CES removes idle users logged into Security Monitor (Logged in Users), 
                    should be no less than 5 min (default heartbeat) or the Cycle Period Sec specified in Clean Up Users Not Logged In service", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Disable All Windows Event Log Logging", CStr(False), "Activity Log", "Determines whether or not windows event log logging is disabled for the entire system", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub

			''' <summary>
			''' The menu choice that the removed Use_Advanced_Media_Import setting used to control
			''' is added in the System list as Vendor Media Import Menu Option.
			''' </summary>
			Private Sub AddSystemSettings_VendorMediaImport()
				AddSystemSettingIfMissing("Call_Time_Variance", "0", "Media Comparison", "Default value for Call Time Variance", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Duration_Variance", "0", "Media Comparison", "Default value for duration Variance", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				RemoveSystemSettingIfFound("Use_Advanced_Media_Import")
			End Sub

			''' <summary>
			''' Startup defaults. Most of them are stored as the text produced by CStr(False).
			''' </summary>
			Private Sub AddSystemSettings_Startup()

				AddSystemSettingIfMissing("InstanceCount", "2", "Startup", "Max Instances", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Check_For_Software_Updates", CStr(False), "Startup", "Determines whether or not to check for updates to the cairs.net client software on startup", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("DisplayWarningMessage", "True", "Startup", "Diplay Startup Message?", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Disable Work Order Notifications", CStr(False), "Startup", "Disables Work Order Notification at startup", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Disable Trouble Ticket Notifications", CStr(False), "Startup", "Disables Trouble Ticket Notification at startup", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Disable Toll Ticket Notifications", CStr(False), "Startup", "Disables Toll Ticket Notification at startup", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Disable Sound Played For Trouble Ticket Notifications", CStr(False), "Startup", "Disables the sound played on a Trouble Ticket Notification", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Disable Sound Played For Work Order Notifications", CStr(False), "Startup", "Disables the sound played on a Work Order Notification", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub

			''' <summary>
			''' Mostly deletes retired portal settings by name. Each deletion is sent to
			''' DeleteRecord whether or not the snapshot holds the name, so these calls repeat
			''' harmlessly on every run as long as DeleteSetting tolerates a missing name.
			''' </summary>
			Private Sub AddSystemSettings_SubscriberPortal()
				RemoveSystemSettingIfFound("InvalidPasswordMessage")
				RemoveSystemSettingIfFound("Min_SP_Username_Length")
				RemoveSystemSettingIfFound("Subscriber_Portal_Default_Profile")
				RemoveSystemSettingIfFound("Registration_Required")
				AddSystemSettingIfMissing("SP_Web_Site_URL", "", "Subscriber Portal", "This is the URL to subscriber portal.  This address is used to create a link in an email sent by cairs.net.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' The default for the forgotten-password setting is a fixed placeholder. It is
				' written only when the row is missing and never replaces a stored value.
				AddSystemSettingIfMissing("Default_Subscriber_Password", "<DEFAULT_SUBSCRIBER_PASSWORD>", "Subscriber Portal", "Default password used when a subscriber forgets their password", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Email_List_When_New_Subscriber_Registers", "", "Subscriber Portal", "When a new subscriber registers on the portal this comma separated list of email addresses will receive an email.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				RemoveSystemSettingIfFound("Dynamic_Call_Charge_Report")
				RemoveSystemSettingIfFound("Dynamic_Charge_Report")
				RemoveSystemSettingIfFound("Dynamic_Expected_Call_Charge_Report")
				RemoveSystemSettingIfFound("Dynamic_Expected_Charge_Report")
				AddSystemSettingIfMissing("Require_Customer_Code", CStr(False), "Subscriber Portal", "If true the Customer Code field will be required when filling out a new Portal Request.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Require_Notes", CStr(False), "Subscriber Portal", "If true the notes field will be required when filling out a new Portal Request.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Require_File_Upload_On_Registration", CStr(False), "Subscriber Portal", "If true the subscriber will be required to upload a file when registering on the portal. ", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Hide_Add_Another_In_Service_Requests", CStr(False), "Subscriber Portal", "If this is true the Add Another button in SP service requests will be hidden.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Filter_Orgs_By_Customer_Code", CStr(False), "Subscriber Portal", "If true the portal will filter the Organization list in Service Requests by the selected customer code.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Show_All_Cust_Codes_In_Service_Requests", CStr(False), "Subscriber Portal", "If true all Customer Codes will be displayed in the Customer Code drop down when adding a new or editing an existing Service Request. If False the drop down will be filtered by Customer Codes the Subscriber is associated to.  ", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Show_All_Orgs_In_Service_Requests", CStr(False), "Subscriber Portal", "If true shows all Organizations in packages. If False the drop down will be filtered by Customer Codes the Subscriber is associated to.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Show_All_Accounts_In_Service_Requests", CStr(False), "Subscriber Portal", "If true shows all accounts in the account drop down in packages. If False the drop down will be filtered by the accounts the Subscriber is associated to.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("FilterOrgList", CStr(False), "Subscriber Portal", "If true filters the organization drop down in service requests by the orgs the Subscriber is associated to.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Password_Reset_Email", "cairsadmin@mysite.com", "Subscriber Portal", "When a user clicks on the Request Password Reset this is the email address they can use. ", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Password_Reset_Subject", "Reset my subscriber password", "Subscriber Portal", "The subject used in the email sent to the cairs system admin when someone needs their password reset.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Show Only General Task In Troubles", "False", "Subscriber Portal", "In troubles only show the General Task option", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Require_Subscriber_Authorization", "False", "Subscriber Portal", "Require new users to be authorized by a System Administrator before gaining access to Subscriber Portal.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Subscriber_Password_Security_Level", "Low", "Subscriber Portal", "This settings enforces the level of  password security when subscribers are using username/password authentication. High is the highest level of complexity, low is the lowest. ", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Show_Operator_Phone_Book", "True", "Subscriber Portal", "Determines if the Operator phone book link is displayed in SP.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Show_Switch_Phone_Book", "True", "Subscriber Portal", "Determines if the Switch phone book link is displayed in SP.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				RemoveSystemSettingIfFound("Show_All_Phone_Numbers_For_Change_Or_Disconnect")
				RemoveSystemSettingIfFound("Text_For_OFFICIAL_Registration_Link")
				RemoveSystemSettingIfFound("Max_Number_Of_Call_Records")
				RemoveSystemSettingIfFound("Require_Standard_User_Name")
				RemoveSystemSettingIfFound("Standard_User_Name_Format")
				RemoveSystemSettingIfFound("Show_Version_And_Database_Information")
				RemoveSystemSettingIfFound("Show_Register_As_OFFICIAL_User")
				RemoveSystemSettingIfFound("Show_Register_As_UNOfficial_User")
				RemoveSystemSettingIfFound("Text_For_UNOfficial_Registration_Link")
				RemoveSystemSettingIfFound("Use_Root_Level_Org_Only_On_Reg_Page")
				RemoveSystemSettingIfFound("Use_Password_Requirements")
				RemoveSystemSettingIfFound("SkipPackageQuantityPage")
				RemoveSystemSettingIfFound("Show_Building_And_Site_On_NewService_Screen")
				' This setting was already inserted or synced under Billing by the Billing list
				' earlier in this run. This direct category update repeats that on the shared
				' connection, whatever category the row holds now.
				ChangeCategoryOfSetting("Exclude_Zero_Cost_Billing", "Billing")
				RemoveSystemSettingIfFound("Filter_Orgs_By_Account")
			End Sub
			''' <summary>
			''' Switch provisioning defaults. Only Max_Days_To_Store_UCE_Events carries a real
			''' range.
			''' </summary>
			Private Sub AddSystemSettings_Switch()
				AddSystemSettingIfMissing("Use_Wopr", "True", "Switch", "If true then cairs.net will use wopr for switch provisioning", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Days_To_Keep_Switch_Sync_Logs", "90", "Switch", "Delete Sync Log infomation older than the number of days set", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Max_Idle_Minutes_For_SMA_Session", "15", "Switch", "The maximum minutes a SMA Session will remain open while inactive", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("SwitchAPILocation", "", "Switch", "Switch API Location.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' One of the few settings with a real range, 1 to 365. Like the other arguments,
				' min and max reach the database only when the row is first inserted.
				AddSystemSettingIfMissing("Max_Days_To_Store_UCE_Events", "30", "Switch", "The maximum number of days to store acknowledged UCE Events", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 365)
				AddSystemSettingIfMissing("Enable RAX and CXGRP on site", "False", "Switch", "If true, the RAX & CXGRP, (EWSD) can be associated to a site.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Sync Options On Features", "True", "Switch", "If False, the Set Sync will only sync the Feature Names not their options.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("ASI_URL", "", "Switch", "URL to Web ASI", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub

			''' <summary>
			''' System-wide defaults. Several of them are URLs or file paths, written once and left
			''' for administrators to change.
			''' </summary>
			Private Sub AddSystemSettings_System()
				AddSystemSettingIfMissing("Alarm_And_Traffic_System_Url", "http://10.10.0.209:8080", "System", "The URL of the Alarms and Traffic system.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Cairs Analytics Url", "https://analytics.vendor.example/api", "System", "The URL of Cairs Analytics.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("MoraleMinder_System_Path", "C:\Program Files\Northwind Telecom\MoraleMinder Enterprise Client\MMEC.exe", "System", "The path of the MoraleMinder system.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Cairs_LORVEBEX_Domain", "http://localhost", "System", "The domain where LORVEBEX is installed, no trailing back slash and no LORVEBEX folder needs to be specified.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				RemoveSystemSettingIfFound("Alarm_and_Traffic_Key")
				AddSystemSettingIfMissing("Save_Column_Sort_Order", "False", "System", "Save column sorting to Personal Storage", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Always Reset Search", CStr(False), "System", "If True, then searches will always get cleared when saving records and navigating back to a menu.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Maximum File Attachment Size in MB", "2.9", "System", "This setting determines how large file attachments in cairs.net are allowed to be.  WARNING:  The http max request length in the LORVEBEX web.config must be set at least 1 MB larger than the value of this setting.  Otherwise, errors will occur when attaching large files.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Use Public Organizations", "False", "System", "Determines whether or not the public organizations menu item is visible under Directory/Organizations, and also performs any related billing for those organizations when bills are generated.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Always Show Database Utilities Menu", "False", "System", "Determines whether or not the Database Utilities menu item is visible under System Admin.  The tools in this menu should only be used if they are well understood and under the advice of a Northwind Telecom Representative.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' Minimum 10 and maximum 100000 are passed for a new row. An existing row keeps
				' whatever range it already has, because the update path only touches category and
				' description.
				AddSystemSettingIfMissing("Client Web Service Timeout (In Minutes)", "10", "System", "Determines how long a call from the cairs.net client to LORVEBEX will wait for a response before returning a timeout error.  This setting is in minutes.  The minimum value is 10 minutes, and lower values will be ignored.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 10, 100000)
				AddSystemSettingIfMissing("Vendor Media Import Menu Option", "Standard", "System", ValueHelper.UseAdvancedMediaImport.SettingDescription(), DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				RemoveSystemSettingIfFound("Platinum Support URL")
				RemoveSystemSettingIfFound("Enable Platinum Support")
				AddSystemSettingIfMissing("Server to Client Messaging", "None", "System", ValueHelper.ServerToClientMessaging.SettingDescription(), DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Security Type", "Windows", "System", ValueHelper.SecurityType.SettingDescription(), DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' Added from the System list but filed under the Subscriber Portal category, so
				' its category check compares against Subscriber Portal.
				AddSystemSettingIfMissing("Portal Security Type", "Certificate", "Subscriber Portal", ValueHelper.PortalSecurityType.SettingDescription(), DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Alternate User File Location", "", "System", "ie.""C:\Northwind"" Creates an \bin folder as the alternate location of the .bin files used to save user's sconfiguration changes. Only change if network restricts access to 'C:\Users\(UserName)\Documents\Cairs.net ' ", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Remember Form Size", True.ToString(), "System", "If True, cairs.net will remember the sizes of forms that are opened from the menu of cairs.net", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Customer Name", String.Empty, "System", "Shows in the status bar at the bottom of the main menu.  This setting is useful when managing multiple databases to know which cairs.net system a user is connected to.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("API User Type", "Subscriber", "System", ValueHelper.ApiUserType.SettingDescription(), DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' True.ToString() and False.ToString() give True and False, the same text as the
				' string literals used elsewhere.
				AddSystemSettingIfMissing("Auto Authorize User", False.ToString(), "System", "If true, this setting will take the Windows or Certificate login information and create a default authorized user.  Profile designated as the default user profile will be assigned automatically.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Auto Authorize Subscriber", False.ToString(), "System", "If true, this setting will take the Windows or Certificate login information and create a default authorized subscriber.  Profile designated as the default subscriber profile will be assigned automatically along with the default site.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' Must stay directly after the add above. On an existing row filed under
				' Subscriber Portal, the add first sees a category mismatch and sets it to System,
				' and this call then sets it back. The net result on every run is Subscriber
				' Portal; swapping the two lines would leave System.
				ChangeCategoryOfSetting("Auto Authorize Subscriber", "Subscriber Portal")
				AddSystemSettingIfMissing("Auto Update Organization Full Path", True.ToString(), "System", "If true, the organization full path field in the OrgData table will be automatically updated with the full path to the organization.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Enable Global Memory Leak Fix", True.ToString(), "System", "This setting should be True by default. If the global memory leak fix causes any unforeseen problem, this can be disabled by setting to False.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Share Files through Database Transfer", False.ToString(), "System", "This setting should be False by default. For locations that have multiple instances of CES, and that don't have a common file share available, this setting allows files to be transferred through the database to each of the servers.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' Range 8 to 40 matches the limits stated in the description, and default 12 lies
				' inside it.
				AddSystemSettingIfMissing("Note Default Font Size", "12", "System", "This setting should be 12 by default. Minimum value = 8, Maximum value = 40. Determines the default font size for all notes created in cairs.net.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 8, 40)
				AddSystemSettingIfMissing("Note Override Clipboard Fix Rich Text Font Size", True.ToString(), "System", "This setting should be True by default. The note text box that is used in cairs.net may incorrectly reduce the font size to 75% of the current value when text is copied to the clipboard. If this issue is not occurring, text copied from cairs.net will have a larger font size.  Change this setting to False to disable the code that adjusts the font size.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' Range 1 to 100, with the default of 100 at its upper end.
				AddSystemSettingIfMissing("Max Allowed Logon Sessions Per User", "100", "System", "This setting should be 100 by default. Determines the maximum number of allowed logon sessions per user.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 100)
				AddSystemSettingIfMissing("Hide Technical Details In Errors", True.ToString(), "System", "This setting should be True by default. If a user wants to see technical details, this can be disabled by setting it to False", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)

				AddSystemSettingIfMissing("Allow CAIRS 7 Access", False.ToString(), "System", "This setting should be false by default. Allows users to access CAIRS 7.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub
			''' <summary>
			''' Global report options, all under the Global Report category.
			''' </summary>
			Private Sub AddSystemSettings_CustomReport()

				AddSystemSettingIfMissing("Use Global Reporting", True.ToString(), "Global Report", "If true, this setting will enable global reporting.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Show Global Report When Opening Menu", True.ToString(), "Global Report", "If true, then when menu items are opened, the list of global reports will be shown to the user first.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Show Report External Integration Settings", CStr(False), "Global Report", "If true, then global report settings that allow for integration with external systems will be shown when creating or managing global reports.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Limit Global Reports by Profile", CStr(False), "Global Report", "If true, this setting will limit global custom reports created only to system administrators and by profile.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Global Report Maximum Export Rows", "50000", "Global Report", "Determines how many rows the CES process that manages global exports will save to a file before starting a new file.  This setting is useful to prevent the file from being too large to email.  Minimum value=500, Maximum value=1,000,000", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub
			''' <summary>
			''' The old Use Toll Tickets setting is deleted and UseTollTicketOption takes its place.
			''' SetupTollTickets reads that new name, and SetupAutoNumbering copies the two masks
			''' below when it seeds the toll ticket components.
			''' </summary>
			Private Sub AddSystemSettings_TollTickets()

				RemoveSystemSettingIfFound("Use Toll Tickets")
				AddSystemSettingIfMissing("UseTollTicketOption", "False", "Toll Tickets", "Use Toll Tickets?", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				' These mask strings are used as given. SetupAutoNumbering reads them back by
				' name, so renaming either setting would leave those auto-number components empty
				' and disabled.
				AddSystemSettingIfMissing("Control Number Mask", "T=TTCN-;D=yyyy;T=-;D=MM;T=-;I_M=00000;T=-;I_N=000", "Toll Tickets", "Default Toll Ticket Control Number", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("VIP Control Number Mask", "T=VIP-TTCN-;D=yyyy;T=-;D=MM;T=-;I_M=00000;T=-;I_N=000", "Toll Tickets", "Default Toll Ticket Control Number", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub

			''' <summary>
			''' One work order rule, stored with the default produced by CStr(True).
			''' </summary>
			Private Sub AddSystemSettings_WorkOrder()
				AddSystemSettingIfMissing("Don't Close General Orders Until Sub-Orders Are Closed", CStr(True), "Work Order", "If True, the close date for a general order cannot be set until all related work orders are closed.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub

			''' <summary>
			''' Search importer options; both defaults are booleans stored as text.
			''' </summary>
			Private Sub AddSystemSettings_Solr()
				AddSystemSettingIfMissing("UseInternalImporter", CStr(True), "Solr", "Set to false to use Solr's importer (old). This is a fallback in case Cairs.net is not able to push data to Solr over HTTP. ", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Enable SOLR Search", CStr(False), "Solr", "Set this value to False to disable the SOLR search feature.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub

			''' <summary>
			''' Integer literals are turned into text with ToString, so the defaults are 730, 10 and
			''' 4.
			''' </summary>
			Private Sub AddSystemSettings_CallRecordArchive()
				AddSystemSettingIfMissing("Call Record Auto Archive Cut Off Days", 730.ToString, "Call Record Auto Archive", "Call Records older than the Cut Off Days will be archived automatically.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Call Record Auto Archive Folder Path", "", "Call Record Auto Archive", "Folder path where the archived Call Record text files will be stored.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Call Record Auto Archive Hours Per Iteration", 10.ToString, "Call Record Auto Archive", "Maximum number of hours the Call Record auto archive process can run per iteration.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Call Record Auto Archive Parallel Processing Enabled", CStr(False), "Call Record Auto Archive", "Disable this by default. In some cases, enabling this might give performance improvement.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Call Record Auto Archive Max Threads", 4.ToString, "Call Record Auto Archive", "When Parallel Processing Enabled, maximum number of threads to use.", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub
			''' <summary>
			''' Interface defaults. Most are empty strings, and the timeouts are stored as 100 and
			''' 300.
			''' </summary>
			Private Sub AddSystemSettings_RemedyInterface()
				AddSystemSettingIfMissing("Base Debug Path", "", "Remedy Interface", "This is the path relative to CES where the XML WSDL files are located for creating Remedy Interface templates", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Remedy Base WSDL Url", "", "Remedy Interface", "This is the Base URL for querying the server to get the WSDL field template minus the Remedy Service Name", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Remedy Base Service Url", "", "Remedy Interface", "This is the Base URL for querying the server to get the Service results minus the Remedy Service Name", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("CAIRS User UserName", "CAIRS Remedy Interface", "Remedy Interface", "This is the User Name in Cairs under which the Cairs TT/WO created from Remedy will be created", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Verbose Logging", "", "Remedy Interface", "This will record all log events to the General Error Log. When set to 'False' we only log 'Error' or 'Change' logging events", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Remedy Web Service Request Timeout", "100", "Remedy Interface", "The number of seconds to wait before the web request times out", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Remedy Web Service Read/Write Timeout", "300", "Remedy Interface", "The number of seconds before the writing or reading times out", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
				AddSystemSettingIfMissing("Site Name", "", "Remedy Interface", "This is the Site name under which the TT/WO will be created if there is no Site data found or associated on an interface", DTO.Table.SystemSettings.DTOProtectedField.ProtectedFieldType.Setting, 1, 1)
			End Sub
			''' <summary>
			''' Inserts the setting when the snapshot lacks it; otherwise it keeps the stored value
			''' and only syncs category and description. Example: a stored row with category Billing
			''' and an old description, when called with Billing and a new description, gets its
			''' description rewritten while its value stays as it is. DataType, minNumber and
			''' maxNumber are used only on the insert path.
			''' </summary>
			Private Sub AddSystemSettingIfMissing(ByVal SettingName As String,
					ByVal SettingValue As String,
					ByVal Category As String,
					ByVal Desc As String,
					ByVal DataType As Integer,
					ByVal minNumber As Integer,
					ByVal maxNumber As Integer
				)

				' Existence is decided from the snapshot, not by querying again, so changes made
				' earlier in this run are not seen here.
				If m_allSettings.SettingExists(SettingName) Then
					Dim existingSetting = m_allSettings.GetDetail(SettingName)

					' String.Equals without a comparer is ordinal and case-sensitive, so billing
					' against Billing, or a trailing space, counts as different and triggers the
					' update.
					If Not String.Equals(existingSetting.Category, Category) OrElse
						 Not String.Equals(existingSetting.Description, Desc) Then

						' Reloads the full row by Setting_Name through DAODataCommand rather than
						' through m_cnx. Only Category and the description are changed before it
						' is written back, so the value, data type and range stay as stored.
						Dim dtoExistingSetting As DTO.Table.SystemSettings.DTOBasic = DAODataCommand.CommonQuery(Of DTO.Table.SystemSettings.DTOBasic).Single(existingSetting.SettingName, "Setting_Name")
						dtoExistingSetting.Category = Category
						dtoExistingSetting.SystemSettingDescription = Desc
						DAODataCommand.CommonTableQuery(Of DTO.Table.SystemSettings.DTOBasic).Update(dtoExistingSetting)
					End If


				Else
					' The insert runs on the shared connection. Every argument, including the
					' default value and the min and max numbers, is stored only here.
					Using adder As New Setting.System.AddRecord(m_cnx)
						adder.AddSetting(SettingName, SettingValue, Category, Desc, DataType, minNumber, maxNumber)
					End Using
				End If

			End Sub
			''' <summary>
			''' Moves a setting from an old name to a new one, translating the value through
			''' OldNewValueSet. The new setting is created only if it is missing, and the old
			''' setting is always deleted when the snapshot shows it. Both decisions use the
			''' snapshot taken before this run.
			''' </summary>
			Private Sub ConvertSystemSettingIfNeeded(
					ByVal SettingName As String,
					ByVal OldSettingName As String,
					ByVal OldNewValueSet As Dictionary(Of String, String),
					ByVal FallbackValueIfMissing As String,
					ByVal Category As String,
					ByVal Desc As String,
					ByVal DataType As Integer,
					ByVal minNumber As Integer,
					ByVal maxNumber As Integer
				)

				' Both existence checks are read from the snapshot, so a setting this run has
				' already inserted or deleted still shows its state from before the run.
				Dim doesSettingExist As Boolean = m_allSettings.SettingExists(SettingName)
				Dim doesOldSettingExist As Boolean = m_allSettings.SettingExists(OldSettingName)

				If Not doesSettingExist Then

					Dim newValue As String = String.Empty
					If doesOldSettingExist Then

						Dim oldValue = m_allSettings.GetValue(OldSettingName)
						' Normalizing Nothing to an empty string matters because
						' Dictionary.TryGetValue throws on a Nothing key. An empty value then
						' simply misses the map and takes the fallback.
						If String.IsNullOrEmpty(oldValue) Then oldValue = String.Empty
						' Any stored value that is not a key in the map, for example yes, gets
						' FallbackValueIfMissing instead of the old value.
						If Not OldNewValueSet.TryGetValue(oldValue, newValue) Then
							newValue = FallbackValueIfMissing
						End If

					Else
						newValue = FallbackValueIfMissing
					End If

					' Goes through the normal add path. Since the snapshot lacks the new name,
					' this inserts it with the converted value, or with the fallback value.
					AddSystemSettingIfMissing(SettingName, newValue, Category, Desc, DataType, minNumber, maxNumber)

				End If

				' Runs even when the new setting already existed, so a database that somehow has
				' both names loses the old one without its value being converted again.
				If doesOldSettingExist Then
					RemoveSystemSettingIfFound(OldSettingName)
				End If
			End Sub
			''' <summary>
			''' Does not consult the snapshot. The name is always handed to DeleteRecord on the
			''' shared connection, and the deleter is disposed after each call.
			''' </summary>
			Private Sub RemoveSystemSettingIfFound(ByVal SettingName As String)

				Using deletor As New DeleteRecord(m_cnx)
					deletor.DeleteSetting(SettingName)
				End Using
			End Sub

			''' <summary>
			''' Updates only the category, on the shared connection, for whatever row has this name.
			''' The description and value are left alone, and the snapshot is not updated.
			''' </summary>
			Private Sub ChangeCategoryOfSetting(ByVal settingName As String, ByVal categoryType As String)
				Using updatorCategory As New UpdateCategory(m_cnx)
					updatorCategory.UpdateCategoryType(settingName, categoryType)
				End Using
			End Sub
		End Class

		''' <summary>
		''' Makes sure exactly the expected VIP TCO group is flagged when toll tickets are enabled.
		''' It reads the UseTollTicketOption setting, counts flagged groups, and then flags the
		''' named group, clears stray flags, or inserts a new group, depending on that count. It can
		''' be called with an existing connection or on its own.
		''' </summary>
		Public Class SetupTollTickets

#Region " Members "
			''' <summary>
			''' Serves both as the match key for the flag updates and as the group name written into
			''' an inserted row, so the two stay consistent.
			''' </summary>
			Private Const mc_VIPGroupName As String = "VIP TCO Group"
			Private m_cnx As IConnectionManager
#End Region

			''' <summary>
			''' Runs the check on a connection that the caller owns and keeps open.
			''' </summary>
			Public Shared Sub DoWork(p_cnx As IConnectionManager)
				Dim tollTicketSetup As New SetupTollTickets(p_cnx)
				tollTicketSetup.AddVIPTCOIfNeeded()
			End Sub
			''' <summary>
			''' Stand-alone entry: opens its own connection from a fresh general DAO manager and
			''' disposes it when done.
			''' </summary>
			Public Shared Sub DoWork()
				Dim generalDaoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)

				Using cnx As IConnectionManager = generalDaoManager.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
					DoWork(cnx)
				End Using
			End Sub

			Private Sub New(p_cnx As IConnectionManager)
				m_cnx = p_cnx
			End Sub

			''' <summary>
			''' Worked cases. With the option off, nothing changes. With no flagged group: if a row
			''' named VIP TCO Group exists, it gets flagged and the method stops; otherwise a new
			''' group is inserted. With three flagged groups, one of them named VIP TCO Group, the
			''' other two are cleared and the recount of 1 stops it. With exactly one flagged group,
			''' nothing changes, whatever its name.
			''' </summary>
			Private Sub AddVIPTCOIfNeeded()

				Dim useTollTicket As Boolean
				Using settingLoader As New LoadValueByName(m_cnx)
					' The setting is read from the database on the shared connection, with False
					' as the fallback argument. That is why the settings step must run earlier in
					' RunRepair.
					useTollTicket = settingLoader.GetValueAsBoolean("UseTollTicketOption", False)
				End Using

				If Not useTollTicket Then
					Exit Sub
				End If

				Dim schTCO As New TCOMain
				Dim originalVipTcoCount As Integer = VIPTCOCount(schTCO)
				' With no flagged group, the first attempt is to flag any existing row carrying
				' the VIP group name; an insert happens only when no such row exists.
				If originalVipTcoCount = 0 Then
					' True means at least one row was updated. If several rows share the VIP name,
					' all of them are flagged.
					If UpdateVIPTCOFlagToTrueForDefaultRecord(schTCO) Then
						Exit Sub
					End If
				ElseIf originalVipTcoCount > 1 Then
					UpdateVIPTCOFlagToFalseForNonDefaultTCORecords(schTCO)
					originalVipTcoCount = VIPTCOCount(schTCO)
				End If

				' Reached with a count of 0 only when the flag update found no named row, or when
				' clearing left nothing flagged.
				If originalVipTcoCount > 0 Then
					Exit Sub
				End If

				' Adds the default VIP group as the last resort when no group remains flagged.
				AddDefaultVIPTCO(schTCO)

			End Sub

			''' <summary>
			''' Runs SELECT COUNT of GUID over the TCO table where VIP_TCO is true, so only rows
			''' with a non-null GUID are counted.
			''' </summary>
			Private Function VIPTCOCount(ByVal schTCO As TCOMain) As Integer
				Dim searchCmd As ICommandBuilder = m_cnx.CreateCommandBuilder

				searchCmd.AddSelectClause()
				searchCmd.AddAggregateField(schTCO.Fn(TCOMain.Fields.GUID, False), SQLAggregateFunction.Count)
				searchCmd.AddFromClause()
				searchCmd.AddRawSQLText(schTCO.TableName)
				searchCmd.AddWhereClause()
				searchCmd.AddSQLExpression(schTCO.Fn(TCOMain.Fields.VIP_TCO, False), "=", True, DbType.Boolean)

				Using dbCmd As DbCommand = searchCmd.BuildDbCommand(True)
					Dim result As Object = m_cnx.DAO.ExecutionManager.ExecuteScalar(dbCmd)

					' The scalar result is converted with 0 as the fallback argument to
					' TryInteger, so the callers compare against a plain Integer.
					Dim rowCnt As Integer = ConvHelper.TryInteger(result, 0)
					Return rowCnt
				End Using
			End Function


			''' <summary>
			'''  Setting all of the VIP_TCO flags to false for the non-default TCO group record.
			''' </summary>
			Private Sub UpdateVIPTCOFlagToFalseForNonDefaultTCORecords(ByVal schTCO As TCOMain)
				' The filter is the group name not equal to the VIP name, so rows carrying the VIP
				' name keep their flag, even when there are several of them.
				Dim cmdUpdateTCO As ICommandBuilder = m_cnx.CreateCommandBuilder
				cmdUpdateTCO.AddUpdateClause()
				cmdUpdateTCO.AddRawSQLText(schTCO.TableName)
				cmdUpdateTCO.AddSetClause()
				cmdUpdateTCO.AddSQLExpression(schTCO.Fn(TCOMain.Fields.VIP_TCO, False), "=", False, DbType.Boolean)

				cmdUpdateTCO.AddWhereClause()
				cmdUpdateTCO.AddSQLExpression(schTCO.Fn(TCOMain.Fields.Telephone_Control_Officer_Group, False), "<>", mc_VIPGroupName, DbType.String)

				Using dbcmd As DbCommand = cmdUpdateTCO.BuildDbCommand(True)
					m_cnx.DAO.ExecutionManager.ExecuteNonQuery(dbcmd)
				End Using
			End Sub
			''' <summary>
			''' Sets VIP_TCO to true on every row whose group name equals the constant, and returns
			''' whether ExecuteNonQuery reported more than zero affected rows. Zero means no group
			''' with that name exists.
			''' </summary>
			Private Function UpdateVIPTCOFlagToTrueForDefaultRecord(ByVal schTCO As TCOMain) As Boolean
				Dim cmdUpdateTCO As ICommandBuilder = m_cnx.CreateCommandBuilder
				cmdUpdateTCO.AddUpdateClause()
				cmdUpdateTCO.AddRawSQLText(schTCO.TableName)
				cmdUpdateTCO.AddSetClause()
				cmdUpdateTCO.AddSQLExpression(schTCO.Fn(TCOMain.Fields.VIP_TCO, False), "=", True, DbType.Boolean)

				cmdUpdateTCO.AddWhereClause()
				cmdUpdateTCO.AddSQLExpression(schTCO.Fn(TCOMain.Fields.Telephone_Control_Officer_Group, False), "=", mc_VIPGroupName, DbType.String)

				Using dbcmd As DbCommand = cmdUpdateTCO.BuildDbCommand(True)
					Return m_cnx.DAO.ExecutionManager.ExecuteNonQuery(dbcmd) > 0
				End Using
			End Function

			''' <summary>
			''' Inserts a group with a new GUID, the VIP flag on, the three limit flags off, and the
			''' constant name. Columns not listed here are left to the database.
			''' </summary>
			Private Sub AddDefaultVIPTCO(ByVal schTCO As TCOMain)

				Dim insertCmd As IInsertCommandBuilder = m_cnx.CreateInsertCommandBuilder(schTCO.TableName)
				insertCmd.AddField(schTCO.Fn(TCOMain.Fields.GUID, False), Guid.NewGuid(), DbType.Guid)
				insertCmd.AddField(schTCO.Fn(TCOMain.Fields.VIP_TCO, False), True, DbType.Boolean)
				insertCmd.AddField(schTCO.Fn(TCOMain.Fields.Limit_Billing_Detail_By_Organization, False), False, DbType.Boolean)
				insertCmd.AddField(schTCO.Fn(TCOMain.Fields.Limit_By_Account, False), False, DbType.Boolean)
				insertCmd.AddField(schTCO.Fn(TCOMain.Fields.Limit_By_Organization, False), False, DbType.Boolean)
				insertCmd.AddField(schTCO.Fn(TCOMain.Fields.Telephone_Control_Officer_Group, False), mc_VIPGroupName, DbType.String)

				Using dbcmd As DbCommand = insertCmd.BuildDbCommand(True)
					m_cnx.DAO.ExecutionManager.ExecuteNonQuery(dbcmd)
				End Using
			End Sub
		End Class

		''' <summary>
		''' Seeds an auto-number row for each Component enum member that has none yet. Existing rows
		''' are never changed. Portal-like, report template and equipment components get fixed
		''' masks, the toll ticket components copy their masks from settings, and all other
		''' components are added empty and disabled.
		''' </summary>
		Public Class SetupAutoNumbering

#Region " Members "
			''' <summary>
			''' Schema object that supplies the table name and the Component column name for the
			''' query and for the inserts.
			''' </summary>
			Private m_schAuto As Schema.AutoNumberSchema
			Private m_cnx As IConnectionManager
#End Region

			Public Shared Sub DoWork(p_cnx As IConnectionManager)
				Dim setupNumbers As New SetupAutoNumbering(p_cnx)
				setupNumbers.AddMissingAutoNumbers()
			End Sub
			''' <summary>
			''' Stand-alone entry that opens and disposes its own connection, for use outside
			''' RunRepair.
			''' </summary>
			Public Shared Sub DoWork()
				Dim generalDaoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)

				Using cnx As IConnectionManager = generalDaoManager.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
					DoWork(cnx)
				End Using
			End Sub
			Private Sub New(p_cnx As IConnectionManager)
				m_cnx = p_cnx
				m_schAuto = New Schema.AutoNumberSchema

			End Sub

			''' <summary>
			''' Returns the set of components that already have rows, keyed by enum value. The
			''' DataRow stored with each key is the row from this distinct query.
			''' </summary>
			Private Function LoadExistingAutoNumbers() As Dictionary(Of DTO.Table.AutoNumberSchema.Component, DataRow)

				Dim dictExisting As New Dictionary(Of DTO.Table.AutoNumberSchema.Component, DataRow)
				Dim getExistingCmd As ICommandBuilder = m_cnx.CreateCommandBuilder
				getExistingCmd.AddSelectClause()
				' DISTINCT leaves one row per component, which keeps Dictionary.Add from throwing
				' on a duplicate key when a component has several rows.
				getExistingCmd.AddRawSQLText(" DISTINCT ")
				getExistingCmd.AddRawSQLText(m_schAuto.Fn(Schema.AutoNumberSchema.Fields.Component, False))
				getExistingCmd.AddFromClause()
				getExistingCmd.AddRawSQLText(m_schAuto.TableName)

				Dim dt As DataTable
				Using dbcmd As DbCommand = getExistingCmd.BuildDbCommand(True)
					dt = m_cnx.DAO.FillManager.FillDataTable(dbcmd, m_schAuto.TableName, False, False)
					For Each dr As DataRow In dt.Rows
						' The column value is cast to the enum. A stored value that matches no
						' defined member still converts, but it never matches any member iterated
						' later, so it has no effect.
						dictExisting.Add(CType(dr(0), DTO.Table.AutoNumberSchema.Component), dr)
					Next
				End Using
				Return dictExisting
			End Function

			''' <summary>
			''' Compares every enum member against the existing set and inserts only the missing
			''' ones, each with a mask chosen by its name and an enabled flag derived from that
			''' mask.
			''' </summary>
			Private Sub AddMissingAutoNumbers()

				Dim dictExisting As Dictionary(Of DTO.Table.AutoNumberSchema.Component, DataRow) = LoadExistingAutoNumbers()

				' Enum.GetValues lists every defined member, so adding a member to the enum makes
				' the next repair seed a row for it.
				Dim allComponentTypes As Array = [Enum].GetValues(GetType(DTO.Table.AutoNumberSchema.Component))
				' One adder and one settings loader serve the whole loop on the shared connection,
				' and both are disposed after the last component.
				Using adder As New Setting.AutoNumber.AddRecord(m_cnx)

					Using settingLoader As New LoadValueByName(m_cnx)

						' Each boxed enum value is converted to Integer and back to the enum, so
						' the loop assumes the enum's values fit in an Integer.
						For Each componentTypeInteger As Integer In allComponentTypes
							Dim componentType As DTO.Table.AutoNumberSchema.Component = CType(componentTypeInteger, DTO.Table.AutoNumberSchema.Component)
							'Get the associated autonumber if it exists already, otherwise create empty row and update the table

							If dictExisting.ContainsKey(componentType) Then
								'Already exists - don't want to update the existing one, because what if somebody makes a change to the value.
							Else
								' The member name drives the branch choice below. Only
								' eReportTemplate is compared by value rather than by name.
								Dim settingName As String = componentType.ToString
								Dim settingValue As String
								Dim enabled As Boolean = True

								' ToUpper makes the substring test case-insensitive. This branch
								' is checked first, so any member whose name contains portal gets
								' the date mask before the other tests are reached.
								If settingName.ToUpper.Contains("PORTAL") Then
									settingValue = "D=yyyy;D=MM;D=dd;I_M=00000"

								ElseIf componentType = DTO.Table.AutoNumberSchema.Component.eReportTemplate Then
									settingValue = "D=yyyy;D=MM;D=dd;I_M=00000"

								ElseIf settingName = DTO.Table.AutoNumberSchema.Component.Toll_Ticket_Control_Number.ToString Then
									' Copies the mask stored by the settings step. A database
									' administrator's edited mask is therefore what gets seeded,
									' not the literal default.
									settingValue = settingLoader.GetValue("Control Number Mask")

								ElseIf settingName = DTO.Table.AutoNumberSchema.Component.VIP_Toll_Ticket_Control_Number.ToString Then
									settingValue = settingLoader.GetValue("VIP Control Number Mask")

								ElseIf settingName = DTO.Table.AutoNumberSchema.Component.clfiEquipmentName.ToString Then
									settingValue = "D=yyyy;D=MM;D=dd;I_M=00000"

								ElseIf settingName = DTO.Table.AutoNumberSchema.Component.Equipment_Name.ToString Then
									' String.Format produces I_EQN=;T=-;R=7 from the three
									' fragments.
									settingValue = String.Format("{0};{1}-;{2}7", "I_EQN=", "T=", "R=")

								Else
									' Every other component is inserted with an empty mask.
									settingValue = String.Empty
								End If

								' An empty mask gives enabled = False. If the loader returned
								' Nothing, VB string equality treats Nothing as equal to
								' String.Empty, so that case also gives a disabled row.
								enabled = Not settingValue = String.Empty

								' Inserts the missing component with its mask and enabled flag on
								' the shared connection.
								adder.AddSetting(componentType, settingValue, enabled)
							End If
						Next
					End Using
				End Using
			End Sub


		End Class

		''' <summary>
		''' Keeps the service manager configuration table in line with the process list below. It
		''' loads every existing record keyed by process name, then each listed process is either
		''' added with its defaults or has its null fields filled, and retired names are deleted by
		''' GUID.
		''' </summary>
		Public Class SetupServiceManager

#Region " Members "
			Private m_schService As Schema.ServiceManagerConfiguration
			Private m_cnx As IConnectionManager
			''' <summary>
			''' Filled at the start of AddOrUpdateServices and never refreshed, so records added or
			''' deleted in this run are not reflected in it.
			''' </summary>
			Private m_dictExisting As Dictionary(Of String, FieldValueClass)
#End Region

			Public Shared Sub DoWork(p_cnx As IConnectionManager)
				Dim setupServices As New SetupServiceManager(p_cnx)
				setupServices.AddOrUpdateServices()
			End Sub
			''' <summary>
			''' Stand-alone entry with its own connection from a fresh general DAO manager.
			''' </summary>
			Public Shared Sub DoWork()
				Dim generalDaoManager As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)

				Using cnx As IConnectionManager = generalDaoManager.CreateConnectionManager(ConnectionInitializationBehavior.OpenConnection)
					DoWork(cnx)
				End Using
			End Sub
			Private Sub New(p_cnx As IConnectionManager)

				m_cnx = p_cnx
				m_schService = New Schema.ServiceManagerConfiguration
			End Sub

			''' <summary>
			''' Keys the records by ServiceActionName with the default ordinal, case-sensitive
			''' comparer, so lookups must match the name exactly. Two rows with the same name would
			''' make Dictionary.Add throw and stop the repair.
			''' </summary>
			Private Function LoadExistingServices() As Dictionary(Of String, FieldValueClass)
				Dim dictExisting As New Dictionary(Of String, FieldValueClass)
				Dim dt As DataTable
				Dim item As FieldValueClass, itemlist As List(Of FieldValueClass)
				Using loader As New DAODataCommand.DataLoaderAllRecords(Of Schema.ServiceManagerConfiguration)(m_cnx)
					dt = loader.LoadTable()
					' Wraps the loaded table in the settings table helper, which turns each row
					' into a FieldValueClass.
					Dim cfg As New Table.Settings.ServiceManagerConfiguration(dt)
					itemlist = cfg.GetAllRowValues()
					For Each item In itemlist
						dictExisting.Add(item.ServiceActionName, item)
					Next
				End Using
				Return dictExisting
			End Function
			''' <summary>
			''' Each call below names one process with its start wait and cycle period. Optional
			''' Disabled and StartupType values apply only when the process is new. Literal numbers
			''' are used directly, while TimerHelper results are narrowed to Integer with CType. The
			''' DeleteRecord calls remove retired processes by exact name.
			''' </summary>
			Private Sub AddOrUpdateServices()


				' Must run before any AddOrUpdateRecord or DeleteRecord call, since both look
				' names up in this dictionary.
				m_dictExisting = LoadExistingServices()

				' Start wait and cycle period are both built with MinutesToSeconds(5) and narrowed
				' to Integer by CType.
				AddOrUpdateRecord("Update account status",
													StartWaitTimeSec:=CType(TimerHelper.MinutesToSeconds(5), Integer),
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(5), Integer))

				AddOrUpdateRecord("Execute Billing",
													StartWaitTimeSec:=75,
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(8), Integer))

				AddOrUpdateRecord("Update call record data",
													StartWaitTimeSec:=10,
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(2), Integer))

				AddOrUpdateRecord("Toll Ticket call match manager",
													StartWaitTimeSec:=10,
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(20), Integer))


				' Given as plain numbers: a start wait of 10 and a cycle period of 20.
				AddOrUpdateRecord("Data Sync",
													StartWaitTimeSec:=10,
													CyclePeriodSec:=20)

				AddOrUpdateRecord("EWSD Data Sync",
													StartWaitTimeSec:=10,
													CyclePeriodSec:=60)

				' Removes the retired process only if it was present when the dictionary was
				' loaded; otherwise the call does nothing.
				DeleteRecord("Data Sync - Check For Failed Request")

				AddOrUpdateRecord("Schedule a Recurrence Pattern for the Data Sync",
													StartWaitTimeSec:=30,
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(30), Integer))

				DeleteRecord("Data Sync - Update Status")

				AddOrUpdateRecord("Find Overdue Accounts",
													StartWaitTimeSec:=45,
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(6), Integer))

				AddOrUpdateRecord("Delete old activity log records",
													StartWaitTimeSec:=60,
												CyclePeriodSec:=60)

				AddOrUpdateRecord("Deliver Bills",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(2), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer))

				AddOrUpdateRecord("Transfer Imported Cross Connects",
													StartWaitTimeSec:=CType(TimerHelper.MinutesToSeconds(15), Integer),
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(15), Integer))

				AddOrUpdateRecord("Create Payment Distribution",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(24), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer))

				AddOrUpdateRecord("Reprice Calls",
													StartWaitTimeSec:=120,
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(5), Integer))

				AddOrUpdateRecord("Reassign Accounts",
													StartWaitTimeSec:=120,
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(5), Integer))

				' Disabled and Manual take effect only when this process is inserted. An existing
				' row keeps its stored startup type and disabled flag.
				AddOrUpdateRecord("Toll Ticket Control Numbers Creator",
													StartWaitTimeSec:=60,
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(1), Integer),
													Disabled:=True,
													StartupType:=StartupType.Manual)

				' Disabled:=False matches the default, so only StartupType.Manual differs from a
				' plain call.
				AddOrUpdateRecord("Clean Up Users Not Logged in",
													StartWaitTimeSec:=60,
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(5), Integer),
													Disabled:=False,
													StartupType:=StartupType.Manual)

				AddOrUpdateRecord("Check UCE Status",
													StartWaitTimeSec:=60,
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(5), Integer),
													Disabled:=True,
													StartupType:=StartupType.Manual)

				AddOrUpdateRecord("UCE Collection Monitoring",
													StartWaitTimeSec:=60,
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(5), Integer),
													Disabled:=True,
													StartupType:=StartupType.Manual)

				AddOrUpdateRecord("Clear Old UCE Events",
													StartWaitTimeSec:=60,
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer),
													Disabled:=True,
													StartupType:=StartupType.Manual)

				AddOrUpdateRecord("Vendor Media Import Manager",
													StartWaitTimeSec:=10,
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(30), Integer))

				AddOrUpdateRecord("Dynamic Billing Manager",
													StartWaitTimeSec:=CType(TimerHelper.MinutesToSeconds(18), Integer),
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(30), Integer))

				AddOrUpdateRecord("Cisco Switch Sync",
													StartWaitTimeSec:=120,
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(1), Integer))

				' Disabled with no StartupType argument means a new row gets the Automatic
				' default.
				AddOrUpdateRecord("Cisco Changes Only Switch Sync",
													StartWaitTimeSec:=10,
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(30), Integer),
													Disabled:=True)
				AddOrUpdateRecord("Cisco Registration Sync",
													StartWaitTimeSec:=120,
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(1), Integer))

				AddOrUpdateRecord("Avaya Data Sync",
													StartWaitTimeSec:=120,
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(1), Integer),
													Disabled:=True)

				AddOrUpdateRecord("Avaya SIP/Registration Device Sync",
													StartWaitTimeSec:=120,
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(1), Integer),
													Disabled:=True)

				AddOrUpdateRecord("AS5300 Switch Sync",
													StartWaitTimeSec:=120,
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(1), Integer))

				AddOrUpdateRecord("CALTETIX Switch Sync",
													StartWaitTimeSec:=120,
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(1), Integer),
													Disabled:=True)

				AddOrUpdateRecord("Standard Directory Sync",
													StartWaitTimeSec:=120,
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(1), Integer),
													Disabled:=True)

				AddOrUpdateRecord("Change call ownership",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(2), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(2), Integer))
				AddOrUpdateRecord("Manage Preventive Maintenance Jobs",
													StartWaitTimeSec:=60,
													CyclePeriodSec:=60)

				AddOrUpdateRecord("Standard Reports",
													StartWaitTimeSec:=60,
													CyclePeriodSec:=60)

				AddOrUpdateRecord("Sync Accounts with Customer Code",
													StartWaitTimeSec:=60,
													CyclePeriodSec:=60)


				' The start wait comes from HoursToSeconds(60), which is larger than the
				' HoursToSeconds(24) cycle period; both are narrowed to Integer.
				AddOrUpdateRecord("Search Engine Reindexing",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(60), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer))
				AddOrUpdateRecord("Rollback Billing",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(24), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer))

				' Retired process removed by name through the dictionary lookup.
				DeleteRecord("Roll Back Billing Read-Only Process")

				AddOrUpdateRecord("411 Interface",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(10), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer))

				AddOrUpdateRecord("911 Interface",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(10), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer))

				AddOrUpdateRecord("Directory Transfer Manager",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(10), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer))

				AddOrUpdateRecord("Fix BilledAssignment Extension Out of Sync with Call Record Extension",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(10), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer))

				AddOrUpdateRecord("Remove Duplicate Account Management Records",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(10), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer))

				AddOrUpdateRecord("Ali File Transfer",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(10), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer))

				' AutomaticDelayed is stored only for a new record, like every other startup type
				' passed here.
				AddOrUpdateRecord("Call Record Auto Archive",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(3), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer),
													StartupType:=StartupType.AutomaticDelayed)

				AddOrUpdateRecord("Call Record Old Archive to Flat File Migration",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(3), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer),
													StartupType:=StartupType.AutomaticDelayed)

				AddOrUpdateRecord("Net Tools Client",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(10), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer))

				AddOrUpdateRecord("Metadata Import Manager",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(10), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer),
													Disabled:=True)

				AddOrUpdateRecord("Custom Report Distribution",
													StartWaitTimeSec:=CType(TimerHelper.MinutesToSeconds(1), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer),
													Disabled:=True)

				AddOrUpdateRecord("CES Repair Manager",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(1), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer),
													Disabled:=True)

				AddOrUpdateRecord("Remedy Ticket Management",
													StartWaitTimeSec:=30,
													CyclePeriodSec:=CType(TimerHelper.MinutesToSeconds(15), Integer),
													Disabled:=True,
													StartupType:=StartupType.Manual)
				AddOrUpdateRecord("Cleanup Old Logs",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(5), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer),
													Disabled:=False,
													StartupType:=StartupType.AutomaticDelayed)

				AddOrUpdateRecord("Legacy to Standard Record Sync",
													StartWaitTimeSec:=CType(TimerHelper.HoursToSeconds(5), Integer),
													CyclePeriodSec:=CType(TimerHelper.HoursToSeconds(24), Integer),
													Disabled:=False)

				' Disabled:=False and StartupType.Automatic repeat the parameter defaults, so they
				' change nothing compared with leaving them out.
				AddOrUpdateRecord("Collect Raw Data",
													StartWaitTimeSec:=150,
													CyclePeriodSec:=60,
													Disabled:=False,
													StartupType:=StartupType.Automatic)

				AddOrUpdateRecord("Process Raw Data",
													StartWaitTimeSec:=180,
													CyclePeriodSec:=60,
													Disabled:=False,
													StartupType:=StartupType.Automatic)
			End Sub

			''' <summary>
			''' Deletes a process record by the GUID found in the dictionary. A name missing from
			''' the dictionary is skipped silently.
			''' </summary>
			Private Sub DeleteRecord(ByVal processName As String)
				Dim fvcservice As FieldValueClass = Nothing
				If m_dictExisting.TryGetValue(processName, fvcservice) Then
					' A single-record deleter for the service manager DTO on the shared
					' connection, created with Nothing as its second argument and disposed after
					' the one delete.
					Using deletor As New DAODataCommand.StandardDeleteSingle(Of DTO.Table.ServiceManagerConfiguration.DTOBasic)(m_cnx, Nothing)
						deletor.Delete(fvcservice.GUID)
					End Using
				End If
			End Sub


			''' <summary>
			''' Sends a known process to the update path and an unknown one to the insert path. The
			''' StartupType argument reaches only the insert path.
			''' </summary>
			Private Sub AddOrUpdateRecord(
					ByVal ProcessName As String,
					ByVal StartWaitTimeSec As Integer,
					ByVal CyclePeriodSec As Integer,
					Optional Disabled As Boolean = False,
					Optional StartupType As DTO.Table.ServiceManagerLogging.StartupType = DTO.Table.ServiceManagerLogging.StartupType.Automatic
				)
				Dim fvcservice As FieldValueClass = Nothing
				' An existing record never has its startup type changed, so editing a StartupType
				' argument above affects only databases that lack that process.
				If m_dictExisting.TryGetValue(ProcessName, fvcservice) Then
					' The process name already exists
					AddOrUpdateRecord_UpdateExistingRecord(fvcservice, StartWaitTimeSec, CyclePeriodSec, Disabled)
				Else
					' New processes get every value from the call, including the Disabled and
					' StartupType defaults.
					AddOrUpdateRecord_AddNewRecord(ProcessName, StartWaitTimeSec, CyclePeriodSec, Disabled, StartupType)
				End If
			End Sub

			Private Sub AddOrUpdateRecord_UpdateExistingRecord(item As FieldValueClass, StartWaitTimeSec As Integer, CyclePeriodSec As Integer, Disabled As Boolean)
				' Only update the values if the values in the database are null.  Do not update values that exist.
				If item.Disabled.HasValue AndAlso item.StartWaitTimeSec.HasValue AndAlso item.CyclePeriodSec.HasValue Then
					Return
				End If
				' All three code defaults are handed over together; the existing record is passed
				' along with them.
				Using adder As New DAOCore.Setting.ServiceManager.UpdateMissingValues(m_cnx)
					adder.DoUpdate(item, Disabled, StartWaitTimeSec, CyclePeriodSec)
				End Using
			End Sub
			''' <summary>
			''' Inserts a new process record on the shared connection with all five values.
			''' </summary>
			Private Sub AddOrUpdateRecord_AddNewRecord(ProcessName As String, StartWaitTimeSec As Integer, CyclePeriodSec As Integer, Disabled As Boolean, StartupType As DTO.Table.ServiceManagerLogging.StartupType)
				Using adder As New DAOCore.Setting.ServiceManager.AddRecord(m_cnx)
					adder.AddSetting(ProcessName, StartWaitTimeSec, CyclePeriodSec, Disabled, StartupType)
				End Using
			End Sub


		End Class

		''' <summary>
		''' Private and called only from RunRepair. It is the one step here that writes raw SQL
		''' text, filtering on both the setting name and the old category.
		''' </summary>
		Private Class MoveExcludeZeroCostBillsSettingToBillingCategory

			''' <summary>
			''' Task 349751:  The Exclude_Zero_Cost_Billing setting currently appears in the wrong menu (Subscriber Portal menu).
			''' </summary>
			Public Shared Sub DoWork(cnx As IConnectionManager)

				' Schema object that supplies the SystemSettings table name and column names used
				' in the raw SQL text.
				Dim sch As New Schema.SystemSettings
				Dim cmdGetValue As ICommandBuilder = cnx.CreateCommandBuilder()

				' Table and column names are interpolated into the text, while the name and
				' category filters are added as expressions that carry typed values.
				cmdGetValue.AddRawSQLText($"select {sch.Fn(Schema.SystemSettings.Fields.Setting_Value, False)} from {sch.TableName} where ")
				cmdGetValue.AddSQLExpression(sch.Fn(Schema.SystemSettings.Fields.Setting_Name, False), "=", "Exclude_Zero_Cost_Billing", DbType.String)
				cmdGetValue.AddRawSQLText(" and ")
				cmdGetValue.AddSQLExpression(sch.Fn(Schema.SystemSettings.Fields.Category, False), "=", "Subscriber Portal", DbType.String)

				Dim settingValue As String = Nothing
				Using cmd As DbCommand = cmdGetValue.BuildDbCommand(True)
					Using reader As DbDataReader = cnx.ExecutionManager.ExecuteReader(cmd)
						' Only the first row is read. The query serves as an existence test, and
						' the value is kept only so that Nothing can mean no row.
						If reader.HasRows Then
							reader.Read()
							' The value is read as a string; an empty stored value still counts as
							' found, because only Nothing means no row.
							settingValue = reader.GetString(0)
						End If
					End Using
				End Using

				' Nothing here means no row matched both the setting name and the Subscriber
				' Portal category, so no update is sent.
				If settingValue IsNot Nothing Then
					Dim cmdUpdateCategory As ICommandBuilder = cnx.CreateCommandBuilder
					cmdUpdateCategory.AddRawSQLText($"update {sch.TableName} set {sch.Fn(Schema.SystemSettings.Fields.Category, False)} = ")
					' The new category, Billing, is passed as a named parameter rather than
					' written into the SQL text.
					cmdUpdateCategory.AddSQLParameter($"{sch.Fn(Schema.SystemSettings.Fields.Category, False)}_1", "Billing", DbType.String)
					cmdUpdateCategory.AddRawSQLText(" where ")
					' Uses the same two filters as the select, so only a row still under
					' Subscriber Portal moves, and a copy filed under any other category is
					' untouched.
					cmdUpdateCategory.AddSQLExpression(sch.Fn(Schema.SystemSettings.Fields.Setting_Name, False), "=", "Exclude_Zero_Cost_Billing", DbType.String)
					cmdUpdateCategory.AddRawSQLText(" and ")
					cmdUpdateCategory.AddSQLExpression(sch.Fn(Schema.SystemSettings.Fields.Category, False), "=", "Subscriber Portal", DbType.String)

					' Runs the update on the shared connection; the affected row count is not
					' checked.
					Using cmdNonQuery As DbCommand = cmdUpdateCategory.BuildDbCommand(True)
						cnx.ExecutionManager.ExecuteNonQuery(cmdNonQuery)
					End Using

				End If

			End Sub

		End Class


	End Class

End Namespace
