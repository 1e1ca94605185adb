/*
 * Maps one row of the BulkImportCALTETIX3CPhone table to a serializable object whose properties
 * each carry two column attributes, one for the Utilities reflection layer and one for NPoco, both
 * naming the same database column. GUID is the primary key for both layers. Besides plain get/set
 * properties, the billing start and end dates are also exposed through IDateRange, so date-range
 * code reads and writes the same stored values. Copy gives a field-by-field clone, and apart from
 * it and the two date accessors the class holds no logic.
 */
using System;

namespace Unique.DTO.Table.BulkImportCALTETIX3CPhone
{
	/// <summary>
	/// Basic domain object for table BulkImportCALTETIX3CPhone.
	/// </summary>
    [System.Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("BulkImportCALTETIX3CPhone")]
	[Unique.Lib.NPoco.TableName("BulkImportCALTETIX3CPhone")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBulkImportPhone, IDTOBulkImportLocation, IDTOBulkImportBillable,
        Unique.CoreBase.DateRange.IDateRange<DTOBasic>, Unique.Utilities.BaseClass.IDeepCopy<DTOBasic>, Unique.CoreBase.DTO.IDTOBase
    {
        /// <summary>
        /// MemberwiseClone copies each property value. Every property is a value type, a nullable
        /// value type or an immutable string, so the clone shares no mutable state, and editing one
        /// object never changes the other. The as cast cannot give null, because the clone has the
        /// same runtime type as this.
        /// </summary>
        public DTOBasic Copy() => MemberwiseClone() as DTOBasic;

        /// <summary>
        /// Explicit implementation, reachable only through an IDateRange reference; it has no
        /// storage of its own and reads and writes BillingStartDate.
        /// </summary>
        DateTime Unique.CoreBase.DateRange.IDateRange.StartDate
        {
            // A null billing start reads as DateTime.MinValue, so range code always gets a date
            // and treats a missing start as the earliest possible one.
            get => BillingStartDate.GetValueOrDefault(DateTime.MinValue);
            // Writing always stores a non-null value, so reading a null start through this
            // property and writing it back leaves the column at DateTime.MinValue, no longer null.
            set => BillingStartDate = value;
        }

        DateTime? Unique.CoreBase.DateRange.IDateRange.EndDate
        {
            // Unlike StartDate, a null end passes through unchanged, so range code must handle a
            // missing end itself.
            get => BillingEndDate;
            set => BillingEndDate = value;
        }

        /// <summary>
        /// Primary key in both attribute sets; as a non-nullable Guid, an unset key is Guid.Empty,
        /// not null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Each property repeats its column name in two attributes; renaming a column means
        /// changing both, or the reflection helpers and NPoco will address different columns. As a
        /// non-nullable byte, ImportStatus holds 0 to 255 and a new object starts at 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Import_Status")]
        [Unique.Lib.NPoco.Column("Import_Status")]
        public byte ImportStatus { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Import_Process_Notes")]
        [Unique.Lib.NPoco.Column("Import_Process_Notes")]
        public string ImportProcessNotes { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("StandardSetTemplateGUID")]
        [Unique.Lib.NPoco.Column("StandardSetTemplateGUID")]
        public Guid? StandardSetTemplateGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Number")]
        [Unique.Lib.NPoco.Column("Standard_Directory_Number")]
        public string StandardDirectoryNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("MAC_Address")]
        [Unique.Lib.NPoco.Column("MAC_Address")]
        public string MACAddress { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        [Unique.Lib.NPoco.Column("Button_Number")]
        public short? ButtonNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Is_Primary")]
        [Unique.Lib.NPoco.Column("Is_Primary")]
        public bool? IsPrimary { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
        public Guid? CustomerCodeGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("AccountGUID")]
        [Unique.Lib.NPoco.Column("AccountGUID")]
        public Guid? AccountGUID { get; set; }

        /// <summary>
        /// BillingStartDate and BillingEndDate also back the IDateRange properties above, so
        /// renaming or retyping them changes the date-range view as well.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
        [Unique.Lib.NPoco.Column("Billing_Start_Date")]
        public DateTime? BillingStartDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
        [Unique.Lib.NPoco.Column("Billing_End_Date")]
        public DateTime? BillingEndDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BuildingGUID")]
        [Unique.Lib.NPoco.Column("BuildingGUID")]
        public Guid? BuildingGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Floor")]
        [Unique.Lib.NPoco.Column("Floor")]
        public string Floor { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Room")]
        [Unique.Lib.NPoco.Column("Room")]
        public string Room { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Jack")]
        [Unique.Lib.NPoco.Column("Jack")]
        public string Jack { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_First_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_First_Name")]
        public string CALTETIXAddressFirstName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Last_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Last_Name")]
        public string CALTETIXAddressLastName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_User_Domain_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_User_Domain_Name")]
        public string CALTETIXUserDomainName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Address_Mailbox_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Address_Mailbox_Name")]
        public string CALTETIXAddressMailboxName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Port")]
        [Unique.Lib.NPoco.Column("CALTETIX_Port")]
        public int? CALTETIXPort { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Station_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Station_Name")]
        public string CALTETIXStationName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("CALTETIX_Device_Name")]
        [Unique.Lib.NPoco.Column("CALTETIX_Device_Name")]
        public string CALTETIXDeviceName { get; set; }

        /// <summary>
        /// Non-nullable unlike the other GUID references, so an object that never had it set
        /// carries Guid.Empty here rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("BulkImportProjectGUID")]
        [Unique.Lib.NPoco.Column("BulkImportProjectGUID")]
        public Guid BulkImportProjectGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BulkImportFileGUID")]
        [Unique.Lib.NPoco.Column("BulkImportFileGUID")]
        public Guid? BulkImportFileGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ImportedRecordGUID")]
        [Unique.Lib.NPoco.Column("ImportedRecordGUID")]
        public Guid? ImportedRecordGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ConfiguredSetGUID")]
        [Unique.Lib.NPoco.Column("ConfiguredSetGUID")]
        public Guid? ConfiguredSetGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SystemDataChangeGUID")]
        [Unique.Lib.NPoco.Column("SystemDataChangeGUID")]
        public Guid? SystemDataChangeGUID { get; set; }
    }
}
