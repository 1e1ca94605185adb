/*
 * Names the columns of the BulkImportHardware table, compares two hardware import records column
 * by column, and hands out a typed query helper. SchemaDef holds the database column names.
 * Compare.IsMatch makes one check per SchemaDef column, in the same order, and stops at the first
 * difference. Query.GetHelper returns a new InstanceTableQuery typed by DTOBasic and SchemaName
 * for this namespace.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BulkImportHardware
{
	// Database Table/Views Name -- Expose Schema
	public class SchemaDef
	{
		// ------------------ Data Table/View and Field Definition ------------------
		public const string TableOrViewName = "BulkImportHardware";

		/// <summary>
		/// These are the column names as stored in the database. Underscored names such as
		/// Hardware_Purchase_Date differ from the matching property names, so SQL must use these
		/// strings.
		/// </summary>
		public const string FdGUID = "GUID";
		public const string FdImportStatus = "Import_Status";
		public const string FdImportProcessNotes = "Import_Process_Notes";
		public const string FdHardwareIdentifier = "Hardware_Identifier";
		public const string FdHardwarePurchaseDate = "Hardware_Purchase_Date";
		public const string FdHardwareTypeGUID = "HardwareTypeGUID";
		public const string FdVendorGUID = "VendorGUID";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdOrganizationGUID = "OrganizationGUID";
		public const string FdSubscriberGUID = "SubscriberGUID";
		public const string FdCustomerCodeGUID = "CustomerCodeGUID";
		public const string FdAccountGUID = "AccountGUID";
		public const string FdBillingStartDate = "Billing_Start_Date";
		public const string FdBillingEndDate = "Billing_End_Date";
		public const string FdHardwareManufacturer = "Hardware_Manufacturer";
		public const string FdHardwareModelNumber = "Hardware_Model_Number";
		public const string FdHardwareModelDescription = "Hardware_Model_Description";
		public const string FdHardwareUserName = "Hardware_User_Name";
		public const string FdHardwareUserPhone = "Hardware_User_Phone";
		public const string FdHardwareUserEmail = "Hardware_User_Email";
		public const string FdHardwareMemo = "Hardware_Memo";
		/// <summary>
		/// The numbered Date and Misc columns come in fixed sets of three and five. Adding a slot
		/// means adding a constant here and a matching check in IsMatch.
		/// </summary>
		public const string FdHardwareDate1 = "Hardware_Date_1";
		public const string FdHardwareDate2 = "Hardware_Date_2";
		public const string FdHardwareDate3 = "Hardware_Date_3";
		public const string FdHardwareMisc1 = "Hardware_Misc_1";
		public const string FdHardwareMisc2 = "Hardware_Misc_2";
		public const string FdHardwareMisc3 = "Hardware_Misc_3";
		public const string FdHardwareMisc4 = "Hardware_Misc_4";
		public const string FdHardwareMisc5 = "Hardware_Misc_5";
		public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
		public const string FdBulkImportFileGUID = "BulkImportFileGUID";
		public const string FdImportedRecordGUID = "ImportedRecordGUID";
	}

    public class Compare
    {
        /// <summary>
        /// Returns true only when all 32 columns are equal, and returns false at the first
        /// mismatch. Neither argument may be null, because the first check reads a property from
        /// both. The == operator compares values, so for any string column the comparison is
        /// ordinal and case-sensitive, and for nullable columns two nulls are equal while null
        /// against a value is not.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ImportStatus != second.ImportStatus) return false;
            if (first.ImportProcessNotes != second.ImportProcessNotes) return false;
            if (first.HardwareIdentifier != second.HardwareIdentifier) return false;
            if (first.HardwarePurchaseDate != second.HardwarePurchaseDate) return false;
            if (first.HardwareTypeGUID != second.HardwareTypeGUID) return false;
            if (first.VendorGUID != second.VendorGUID) return false;
            if (first.SiteGUID != second.SiteGUID) return false;
            if (first.OrganizationGUID != second.OrganizationGUID) return false;
            if (first.SubscriberGUID != second.SubscriberGUID) return false;
            if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
            if (first.AccountGUID != second.AccountGUID) return false;
            if (first.BillingStartDate != second.BillingStartDate) return false;
            if (first.BillingEndDate != second.BillingEndDate) return false;
            if (first.HardwareManufacturer != second.HardwareManufacturer) return false;
            if (first.HardwareModelNumber != second.HardwareModelNumber) return false;
            if (first.HardwareModelDescription != second.HardwareModelDescription) return false;
            if (first.HardwareUserName != second.HardwareUserName) return false;
            if (first.HardwareUserPhone != second.HardwareUserPhone) return false;
            if (first.HardwareUserEmail != second.HardwareUserEmail) return false;
            if (first.HardwareMemo != second.HardwareMemo) return false;
            // The three numbered date slots are compared separately, so a value in HardwareDate1
            // never matches the same value in HardwareDate2.
            if (first.HardwareDate1 != second.HardwareDate1) return false;
            if (first.HardwareDate2 != second.HardwareDate2) return false;
            if (first.HardwareDate3 != second.HardwareDate3) return false;
            if (first.HardwareMisc1 != second.HardwareMisc1) return false;
            if (first.HardwareMisc2 != second.HardwareMisc2) return false;
            if (first.HardwareMisc3 != second.HardwareMisc3) return false;
            if (first.HardwareMisc4 != second.HardwareMisc4) return false;
            if (first.HardwareMisc5 != second.HardwareMisc5) return false;

            // The import-tracking columns are checked last, after all the hardware detail columns.
            if (first.BulkImportProjectGUID != second.BulkImportProjectGUID) return false;
            if (first.BulkImportFileGUID != second.BulkImportFileGUID) return false;
            if (first.ImportedRecordGUID != second.ImportedRecordGUID) return false;

            return true;
        }
    }

    /// <summary>
    /// Gets the shared CommonTableQuery behaviour for the hardware DTOBasic.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a fresh helper on every call. Nothing is cached, so each caller gets its own
        /// instance.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
