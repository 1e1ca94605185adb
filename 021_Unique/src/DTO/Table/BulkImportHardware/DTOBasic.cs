/*
 * Holds one row of the BulkImportHardware table. Each property carries two column attributes,
 * Unique's Column and NPoco's Column, naming the same database column. Because the class is marked
 * ExplicitColumns, NPoco maps only the properties that have the NPoco attribute. The IDateRange
 * members route a generic start and end date onto the billing dates, and Copy gives a
 * member-by-member clone for IDeepCopy.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.BaseClass;
using Unique.DTO.Table.BulkImportProject;
using Unique.DTO.Table.BulkImportFile;
using Unique.CoreBase.DateRange;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.BulkImportHardware
{
    // WARNING: Your modifications to this file may be overwritten at some point, especially if this file is generated via 
    // a script.  If this file is hand-modified, consider changing to a partial class and adding your code to a non-generated file.
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("BulkImportHardware")]
    [NPoco.TableName("BulkImportHardware")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBulkImportBillable, IDTOBulkImportSite, IDTOBulkImportBase, GUIDField, IDateRange<DTOBasic>, IDateRange, IDeepCopy<DTOBasic>, IDTOBase
    {
        #region fields

		#region Hardware

		/// <summary>
		/// GUID is marked as the key twice, by the Unique PrimaryKey attribute here and by the
		/// class-level NPoco PrimaryKey("GUID"), so both must change together.
		/// </summary>
		[PrimaryKey]
		[Column( "GUID" )]
		[NPoco.Column( "GUID" )]
		public Guid GUID { get; set; }

		/// <summary>
		/// Held as a byte, so a status runs from 0 to 255.
		/// </summary>
		[Column( "Import_Status" )]
		[NPoco.Column( "Import_Status" )]
		public byte ImportStatus { get; set; }

		[Column( "Import_Process_Notes" )]
		[NPoco.Column( "Import_Process_Notes" )]
		public string ImportProcessNotes { get; set; }
        #endregion 

        #region Hardware
        /// <summary>
        /// Each column name is written in both attributes and again in SchemaName. A rename done in
        /// only one place leaves the two mappers or the name lookups pointing at different columns.
        /// </summary>
        [Column( "Hardware_Identifier" )]
		[NPoco.Column( "Hardware_Identifier" )]
		public string HardwareIdentifier { get; set; }

		[Column( "Hardware_Purchase_Date" )]
		[NPoco.Column( "Hardware_Purchase_Date" )]
		public DateTime? HardwarePurchaseDate { get; set; }

		[Column( "HardwareTypeGUID" )]
		[NPoco.Column( "HardwareTypeGUID" )]
		public Guid? HardwareTypeGUID { get; set; }

		[Column( "VendorGUID" )]
		[NPoco.Column( "VendorGUID" )]
		public Guid? VendorGUID { get; set; }
		#endregion 

		#region Site
		/// <summary>
		/// Unique identifier for a site
		/// </summary>
		[Column( "SiteGUID" )]
		[NPoco.Column( "SiteGUID" )]
		public Guid? SiteGUID { get; set; }

		[Column( "OrganizationGUID" )]
		[NPoco.Column( "OrganizationGUID" )]
		public Guid? OrganizationGUID { get; set; }

		[Column( "SubscriberGUID" )]
		[NPoco.Column( "SubscriberGUID" )]
		public Guid? SubscriberGUID { get; set; }

		[Column( "CustomerCodeGUID" )]
		[NPoco.Column( "CustomerCodeGUID" )]
		public Guid? CustomerCodeGUID { get; set; }

		[Column( "AccountGUID" )]
		[NPoco.Column( "AccountGUID" )]
		public Guid? AccountGUID { get; set; }

		[Column( "Billing_Start_Date" )]
		[NPoco.Column( "Billing_Start_Date" )]
		public DateTime? BillingStartDate { get; set; }

		[Column( "Billing_End_Date" )]
		[NPoco.Column( "Billing_End_Date" )]
		public DateTime? BillingEndDate { get; set; }
        #endregion 

        #region Shipping
        /// <summary>
        /// Despite the region label, these are further Hardware_ columns, and SchemaName lists them
        /// in the same order.
        /// </summary>
        [Column( "Hardware_Manufacturer" )]
		[NPoco.Column( "Hardware_Manufacturer" )]
		public string HardwareManufacturer { get; set; }

		[Column( "Hardware_Model_Number" )]
		[NPoco.Column( "Hardware_Model_Number" )]
		public string HardwareModelNumber { get; set; }

		[Column( "Hardware_Model_Description" )]
		[NPoco.Column( "Hardware_Model_Description" )]
		public string HardwareModelDescription { get; set; }

		[Column( "Hardware_User_Name" )]
		[NPoco.Column( "Hardware_User_Name" )]
		public string HardwareUserName { get; set; }

		[Column( "Hardware_User_Phone" )]
		[NPoco.Column( "Hardware_User_Phone" )]
		public string HardwareUserPhone { get; set; }

		[Column( "Hardware_User_Email" )]
		[NPoco.Column( "Hardware_User_Email" )]
		public string HardwareUserEmail { get; set; }

		[Column( "Hardware_Memo" )]
		[NPoco.Column( "Hardware_Memo" )]
		public string HardwareMemo { get; set; }

		[Column( "Hardware_Date_1" )]
		[NPoco.Column( "Hardware_Date_1" )]
		public DateTime? HardwareDate1 { get; set; }

		[Column( "Hardware_Date_2" )]
		[NPoco.Column( "Hardware_Date_2" )]
		public DateTime? HardwareDate2 { get; set; }

		[Column( "Hardware_Date_3" )]
		[NPoco.Column( "Hardware_Date_3" )]
		public DateTime? HardwareDate3 { get; set; }

		[Column( "Hardware_Misc_1" )]
		[NPoco.Column( "Hardware_Misc_1" )]
		public string HardwareMisc1 { get; set; }

		[Column( "Hardware_Misc_2" )]
		[NPoco.Column( "Hardware_Misc_2" )]
		public string HardwareMisc2 { get; set; }

		[Column( "Hardware_Misc_3" )]
		[NPoco.Column( "Hardware_Misc_3" )]
		public string HardwareMisc3 { get; set; }

		[Column( "Hardware_Misc_4" )]
		[NPoco.Column( "Hardware_Misc_4" )]
		public string HardwareMisc4 { get; set; }

		[Column( "Hardware_Misc_5" )]
		[NPoco.Column( "Hardware_Misc_5" )]
		public string HardwareMisc5 { get; set; }
		#endregion

		#region Common
		/// <summary>
		/// BulkImportProjectGUID is a non-nullable Guid, so it always holds a value, unlike the
		/// file and record GUIDs below, which can be null.
		/// </summary>
		[Column( "BulkImportProjectGUID" )]
		[NPoco.Column( "BulkImportProjectGUID" )]
		public Guid BulkImportProjectGUID { get; set; }

		[Column( "BulkImportFileGUID" )]
		[NPoco.Column( "BulkImportFileGUID" )]
		public Guid? BulkImportFileGUID { get; set; }

		[Column( "ImportedRecordGUID" )]
		[NPoco.Column( "ImportedRecordGUID" )]
		public Guid? ImportedRecordGUID { get; set; }

		#endregion 

        #region IDateRange

        /// <summary>
        /// This is an explicit implementation, reachable only through an IDateRange reference. A
        /// null BillingStartDate reads as DateTime.MinValue, so a record with no billing start
        /// behaves as starting at the earliest date, while BillingStartDate itself stays null.
        /// Assigning StartDate always leaves BillingStartDate non-null.
        /// </summary>
        DateTime IDateRange.StartDate
        {
            get { return this.BillingStartDate ?? DateTime.MinValue; }
            set { this.BillingStartDate = value; }
        }

        /// <summary>
        /// The end date passes through unchanged, so a null BillingEndDate reads as null rather
        /// than as a substitute value.
        /// </summary>
        DateTime? IDateRange.EndDate
        {
            get { return this.BillingEndDate; }
            set { this.BillingEndDate = value; }
        }

        #endregion

        #region interface IDeepCopy

        /// <summary>
        /// MemberwiseClone copies each property value. Every property is a value type, a nullable
        /// value type or a string, and none of these can be changed in place, so setting a property
        /// on the copy never alters the original.
        /// </summary>
        public DTOBasic Copy()
        {              
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion
        #endregion 
    }
}
