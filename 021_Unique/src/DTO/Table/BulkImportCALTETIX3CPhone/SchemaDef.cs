// This class holds the column schema using const strings
// You don't HAVE to use these const strings but it helps keep the view and 
// table in sync
// please go through the accessor SchemaName class, for general use
// WARNING: Your modifications to this file may be overwritten at some point, especially if this file is generated via 
// a script.  Also, as the schema for the table changes these defs will grow/shrink and break any other
// code that uses schema name.  So often times, you should prefer to use SchemaName to enforce naming fidelity
namespace Unique.DTO.Table.BulkImportCALTETIX3CPhone
{
	// WARNING: Your modifications to this file may be overwritten at some point, especially if this file is generated via 
	// a script.  If this file is hand-modified, consider changing to a partial class and adding your code to a non-generated file.
	public class SchemaDef
    {
        #region constants

        /// <summary>
        /// Const strings are copied into every assembly that references them at compile time. A
        /// changed value therefore reaches callers only after those callers are rebuilt.
        /// </summary>
        public const string TableOrViewName = "BulkImportCALTETIX3CPhone";

		#region Hardware

		/// <summary>
		/// Each value must equal the literal in the matching SchemaName Fn method. The two files
		/// repeat the names rather than share them, so an edit here alone leaves SchemaName
		/// returning the old name.
		/// </summary>
		public const string FdGUID = "GUID";

		public const string FdImportStatus = "Import_Status";

		public const string FdImportProcessNotes = "Import_Process_Notes";

        #endregion

        #region Hardware

        public const string FdStandardSetTemplateGUID = "StandardSetTemplateGUID";

		public const string FdStandardDirectoryNumber = "Standard_Directory_Number";

		/// <summary>
		/// Example: FdMACAddress and SchemaName.FnMACAddress() both give "MAC_Address".
		/// </summary>
		public const string FdMACAddress = "MAC_Address";

		public const string FdButtonNumber = "Button_Number";

		public const string FdIsPrimary = "Is_Primary";
		#endregion 

		#region Site
		//Unique identifier for a site
		public const string FdSiteGUID = "SiteGUID";

		public const string FdOrganizationGUID = "OrganizationGUID";

		public const string FdSubscriberGUID = "SubscriberGUID";

		public const string FdCustomerCodeGUID = "CustomerCodeGUID";

		public const string FdAccountGUID = "AccountGUID";

		public const string FdBillingStartDate = "Billing_Start_Date";

		public const string FdBillingEndDate = "Billing_End_Date";
        #endregion

        #region Building

        public const string FdBuildingGUID = "BuildingGUID";

		public const string FdFloor = "Floor";

		public const string FdRoom = "Room";

		public const string FdJack = "Jack";
        #endregion

        #region CALTETIX

        public const string FdCALTETIXAddressFirstName = "CALTETIX_Address_First_Name";

		public const string FdCALTETIXAddressLastName = "CALTETIX_Address_Last_Name";

		public const string FdCALTETIXUserDomainName = "CALTETIX_User_Domain_Name";

		public const string FdCALTETIXAddressMailboxName = "CALTETIX_Address_Mailbox_Name";

		public const string FdCALTETIXPort = "CALTETIX_Port";

		public const string FdCALTETIXStationName = "CALTETIX_Station_Name";

		public const string FdCALTETIXDeviceName = "CALTETIX_Device_Name";
        #endregion

        #region Common
        public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";

		public const string FdBulkImportFileGUID = "BulkImportFileGUID";

		public const string FdImportedRecordGUID = "ImportedRecordGUID";

		public const string FdConfiguredSetGUID = "ConfiguredSetGUID";

		public const string FdSystemDataChangeGUID = "SystemDataChangeGUID";
        #endregion 


        #endregion

    }
}
