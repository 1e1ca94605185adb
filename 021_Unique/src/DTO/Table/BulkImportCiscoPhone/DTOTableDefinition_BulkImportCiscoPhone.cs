/*
 * Maps rows of the BulkImportCiscoPhone table to an object and exposes the table's column names
 * for building queries. DTOBasic has one property per column. Each property carries both the NPoco
 * and the reflection column attribute, and both take their name from a SchemaDef constant, so
 * renaming a column in SchemaDef changes both mappings together. SchemaName turns the same
 * constants into plain or table-qualified names, Compare.IsMatch tests two rows column by column,
 * and Query.GetHelper pairs DTOBasic with SchemaName in a query helper. The table name is written
 * as a literal in DTOBasic, SchemaName and SchemaDef, and all three must stay equal so that the
 * attribute mapping and the qualified names refer to the same table.
 */
using System;
using System.Collections.Generic;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CAIRS.Common.Schema.Interfaces;


namespace Unique.DTO.Table.BulkImportCiscoPhone
{
    // Global DTO Schema Definition -- Expose Schema
    [System.Serializable]
    [TableOrView("BulkImportCiscoPhone")]
    [TableName(Name)]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBulkImportPhone, IDTOBase, Unique.CoreBase.DateRange.IDateRange<DTOBasic>
	{
		/// <summary>
		/// Read by the TableName attribute on the class, and attribute arguments must be
		/// compile-time constants, which is why this is a const and not a property.
		/// </summary>
		const string Name = "BulkImportCiscoPhone"; 

		// -------------- Data Table/View Field(s) Definition -------------
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID), Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute(), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)] public System.Guid GUID { get; set; }
		/// <summary>
		/// Held as a byte, so a status value can only be 0 through 255.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdImportStatus), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdImportStatus)] public byte ImportStatus { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdImportProcessNotes), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdImportProcessNotes)] public string ImportProcessNotes { get; set; }
		/// <summary>
		/// Nullable Guid columns like this one read a database NULL as null, not as Guid.Empty, so
		/// callers must check HasValue before using the value.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdStandardSetTemplateGUID), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdStandardSetTemplateGUID)] public System.Nullable<System.Guid> StandardSetTemplateGUID { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdStandardDirectoryNumber), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdStandardDirectoryNumber)] public string StandardDirectoryNumber { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdMACAddress), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdMACAddress)] public string MACAddress { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdCiscoDeviceName), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCiscoDeviceName)] public string CiscoDeviceName { get; set; }
		/// <summary>
		/// A nullable short, so a missing button number is null rather than 0, and stored values
		/// fall between -32768 and 32767.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdButtonNumber), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdButtonNumber)] public System.Nullable<short> ButtonNumber { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdSiteGUID), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSiteGUID)] public System.Nullable<System.Guid> SiteGUID { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationGUID), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdOrganizationGUID)] public System.Nullable<System.Guid> OrganizationGUID { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSubscriberGUID)] public System.Nullable<System.Guid> SubscriberGUID { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdCustomerCodeGUID), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCustomerCodeGUID)] public System.Nullable<System.Guid> CustomerCodeGUID { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdAccountGUID), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdAccountGUID)] public System.Nullable<System.Guid> AccountGUID { get; set; }
		/// <summary>
		/// BillingStartDate and BillingEndDate also back the IDateRange StartDate and EndDate
		/// members below, so a change through either path changes the same stored value.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingStartDate), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillingStartDate)] public System.Nullable<System.DateTime> BillingStartDate { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdBillingEndDate), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBillingEndDate)] public System.Nullable<System.DateTime> BillingEndDate { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdBuildingGUID), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBuildingGUID)] public System.Nullable<System.Guid> BuildingGUID { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdFloor), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdFloor)] public string Floor { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdRoom), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdRoom)] public string Room { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdJack), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdJack)] public string Jack { get; set; }
		/// <summary>
		/// Unlike the other link columns, this one is not nullable, so every row carries a project
		/// Guid, and that Guid is Guid.Empty if it was never set.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdBulkImportProjectGUID), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBulkImportProjectGUID)] public System.Guid BulkImportProjectGUID { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdBulkImportFileGUID), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdBulkImportFileGUID)] public System.Nullable<System.Guid> BulkImportFileGUID { get; set; }
		[Unique.Lib.NPoco.Column(SchemaDef.FdImportedRecordGUID), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdImportedRecordGUID)] public System.Nullable<System.Guid> ImportedRecordGUID { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdConfiguredSetGUID), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdConfiguredSetGUID)] public System.Nullable<System.Guid> ConfiguredSetGUID { get; set; }
        [Unique.Lib.NPoco.Column(SchemaDef.FdSystemDataChangeGUID), Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSystemDataChangeGUID)] public System.Nullable<System.Guid> SystemDataChangeGUID { get; set; }


        /// <summary>
        /// This is an explicit interface member, reachable only through an IDateRange reference.
        /// When BillingStartDate is null the getter returns DateTime.MinValue. The setter always
        /// stores a value, so reading a null start and writing it back leaves BillingStartDate
        /// holding MinValue, not null.
        /// </summary>
        System.DateTime Unique.CoreBase.DateRange.IDateRange.StartDate
        {
            get { return this.BillingStartDate.GetValueOrDefault(DateTime.MinValue); }
            set { this.BillingStartDate = value; }
        }

        /// <summary>
        /// The end date passes null through unchanged in both directions, so an open-ended range
        /// stays null.
        /// </summary>
        System.Nullable<System.DateTime> Unique.CoreBase.DateRange.IDateRange.EndDate
        {
            get { return this.BillingEndDate; }
            set { this.BillingEndDate = value; }
        }

        /// <summary>
        /// MemberwiseClone copies every property. All of them are value types, nullable value types
        /// or immutable strings, so later changes to the copy never show up in the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Implements the four bulk-import record interfaces by returning this table's column names,
    /// built from the SchemaDef constants.
    /// </summary>
    [Serializable]
    public class SchemaName :
        IBulkImportRecordBase,
        IBulkImportRecordStandardSet,
        IBulkImportRecordLocation,
        IBulkImportRecordBillable
    {
        const string Name = "BulkImportCiscoPhone";

        /// <summary>
        /// Returns the same table name that every Fn method below uses as its prefix.
        /// </summary>
        public string TableOrViewName() { return Name; }

        /// <summary>
        /// When includeTableName is true the name is qualified with the table and a dot.
        /// FnGUID(true) returns "BulkImportCiscoPhone.GUID" and FnGUID() returns "GUID". Neither
        /// part is quoted or bracketed.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdGUID : SchemaDef.FdGUID; }
        public string FnImportStatus(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdImportStatus : SchemaDef.FdImportStatus; }
        public string FnImportProcessNotes(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdImportProcessNotes : SchemaDef.FdImportProcessNotes; }
        public string FnStandardSetTemplateGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdStandardSetTemplateGUID : SchemaDef.FdStandardSetTemplateGUID; }
        public string FnStandardDirectoryNumber(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdStandardDirectoryNumber : SchemaDef.FdStandardDirectoryNumber; }
        /// <summary>
        /// Traced: FnMACAddress(true) joins Name, "." and FdMACAddress to give
        /// "BulkImportCiscoPhone.MAC_Address".
        /// </summary>
        public string FnMACAddress(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdMACAddress : SchemaDef.FdMACAddress; }
        public string FnCiscoDeviceName(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdCiscoDeviceName : SchemaDef.FdCiscoDeviceName; }
        public string FnButtonNumber(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdButtonNumber : SchemaDef.FdButtonNumber; }
        public string FnSiteGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdSiteGUID : SchemaDef.FdSiteGUID; }
        public string FnOrganizationGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdOrganizationGUID : SchemaDef.FdOrganizationGUID; }
        public string FnSubscriberGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdSubscriberGUID : SchemaDef.FdSubscriberGUID; }
        public string FnCustomerCodeGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdCustomerCodeGUID : SchemaDef.FdCustomerCodeGUID; }
        public string FnAccountGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdAccountGUID : SchemaDef.FdAccountGUID; }
        public string FnBillingStartDate(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdBillingStartDate : SchemaDef.FdBillingStartDate; }
        public string FnBillingEndDate(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdBillingEndDate : SchemaDef.FdBillingEndDate; }
        public string FnBuildingGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdBuildingGUID : SchemaDef.FdBuildingGUID; }
        public string FnFloor(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdFloor : SchemaDef.FdFloor; }
        public string FnRoom(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdRoom : SchemaDef.FdRoom; }
        public string FnJack(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdJack : SchemaDef.FdJack; }
        public string FnBulkImportProjectGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdBulkImportProjectGUID : SchemaDef.FdBulkImportProjectGUID; }
        public string FnBulkImportFileGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdBulkImportFileGUID : SchemaDef.FdBulkImportFileGUID; }
        public string FnImportedRecordGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdImportedRecordGUID : SchemaDef.FdImportedRecordGUID; }
        public string FnConfiguredSetGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdConfiguredSetGUID : SchemaDef.FdConfiguredSetGUID; }
        public string FnSystemDataChangeGUID(bool includeTableName = false) { return includeTableName ? Name + "." + SchemaDef.FdSystemDataChangeGUID : SchemaDef.FdSystemDataChangeGUID; }
    }

    // ----------- Expose Schema ------------
    public class SchemaDef
    {
        // ------------------ Data Table/View and Field Definition ------------------
        public const string TableOrViewName = "BulkImportCiscoPhone";

        /// <summary>
        /// These are the column names as stored in the database. Several contain underscores
        /// (Import_Status, MAC_Address) that the matching DTO property names drop, so queries must
        /// use these strings and not the property names.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdImportStatus = "Import_Status";
        public const string FdImportProcessNotes = "Import_Process_Notes";
        public const string FdStandardSetTemplateGUID = "StandardSetTemplateGUID";
        public const string FdStandardDirectoryNumber = "Standard_Directory_Number";
        public const string FdMACAddress = "MAC_Address";
        public const string FdCiscoDeviceName = "Cisco_Device_Name";
        public const string FdButtonNumber = "Button_Number";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
        public const string FdAccountGUID = "AccountGUID";
        /// <summary>
        /// The two billing date columns feed the DTO's IDateRange start and end members.
        /// </summary>
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdJack = "Jack";
        public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
        public const string FdBulkImportFileGUID = "BulkImportFileGUID";
        public const string FdImportedRecordGUID = "ImportedRecordGUID";
        public const string FdConfiguredSetGUID = "ConfiguredSetGUID";
        public const string FdSystemDataChangeGUID = "SystemDataChangeGUID";
    }

    public class Compare
    {
        /// <summary>
        /// Returns true only if all 24 columns match, and returns false at the first difference.
        /// Neither argument may be null, because the first check reads a property from each.
        /// Strings use ordinal, case-sensitive equality, so "Room1" and "room1" differ. Nullable
        /// fields count as equal when both are null and as different when only one is null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.ImportStatus != second.ImportStatus) return false;
            if (first.ImportProcessNotes != second.ImportProcessNotes) return false;
            if (first.StandardSetTemplateGUID != second.StandardSetTemplateGUID) return false;
            if (first.StandardDirectoryNumber != second.StandardDirectoryNumber) return false;
            if (first.MACAddress != second.MACAddress) return false;
            if (first.CiscoDeviceName != second.CiscoDeviceName) return false;
            if (first.ButtonNumber != second.ButtonNumber) return false;
            if (first.SiteGUID != second.SiteGUID) return false;
            if (first.OrganizationGUID != second.OrganizationGUID) return false;
            if (first.SubscriberGUID != second.SubscriberGUID) return false;
            if (first.CustomerCodeGUID != second.CustomerCodeGUID) return false;
            if (first.AccountGUID != second.AccountGUID) return false;
            // DateTime equality compares ticks only, so two billing dates with the same ticks but
            // a different Kind count as equal.
            if (first.BillingStartDate != second.BillingStartDate) return false;
            if (first.BillingEndDate != second.BillingEndDate) return false;
            if (first.BuildingGUID != second.BuildingGUID) return false;
            if (first.Floor != second.Floor) return false;
            if (first.Room != second.Room) return false;
            if (first.Jack != second.Jack) return false;
            if (first.BulkImportProjectGUID != second.BulkImportProjectGUID) return false;
            if (first.BulkImportFileGUID != second.BulkImportFileGUID) return false;
            if (first.ImportedRecordGUID != second.ImportedRecordGUID) return false;
            if (first.ConfiguredSetGUID != second.ConfiguredSetGUID) return false;
            if (first.SystemDataChangeGUID != second.SystemDataChangeGUID) return false;

            return true;
        }
    }

    /// <summary>
    /// Gets the shared table-query behaviour of CommonTableQuery, typed to this file's DTOBasic.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on each call, typed by DTOBasic and SchemaName. No
        /// instance is cached or shared between callers.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
