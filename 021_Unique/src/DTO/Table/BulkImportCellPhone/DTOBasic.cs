/*
 * Holds one staged cell phone row of the BulkImportCellPhone table, with each property bound to a
 * column by two parallel attribute sets: the project's own Column and PrimaryKey attributes, and
 * NPoco's TableName, PrimaryKey and Column. Rows are read and written by matching those column
 * names, so both sets must name the same column for each property. The billing dates are also
 * exposed as an IDateRange start and end through explicit interface members. Copy returns a
 * field-by-field clone of the row.
 */
using System;

using NPoco = Unique.Lib.NPoco;


using Unique.Utilities.BaseClass;
using Unique.Utilities.DTO.Reflection;

using Unique.CoreBase.DTO;
using Unique.CoreBase.DateRange;


namespace Unique.DTO.Table.BulkImportCellPhone
{
    /// <summary>
    /// NPoco.ExplicitColumns makes NPoco map only properties that carry NPoco.Column, so a property
    /// added with just the project's Column attribute is skipped by NPoco on reads and writes.
    /// </summary>
    [Serializable]

    [TableOrView("BulkImportCellPhone")]

    [NPoco.TableName("BulkImportCellPhone")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBulkImportBillable, IDTOBulkImportSite, IDateRange<DTOBasic>, IDeepCopy<DTOBasic>, IDTOBase
    {
        #region IDTOBulkImportBase

        #region Explicit implementation

        /// <summary>
        /// Gives range logic a non-null start by reading a null BillingStartDate as
        /// DateTime.MinValue. The setter stores whatever it receives, so an empty start that is
        /// read here and written back through IDateRange becomes DateTime.MinValue rather than
        /// null.
        /// </summary>
        DateTime IDateRange.StartDate
        {
            get { return (BillingStartDate ?? DateTime.MinValue); }
            set { BillingStartDate = value; }
        }

        /// <summary>
        /// Unlike the start, the end passes null through in both directions, so an empty
        /// Billing_End_Date stays empty when read or written through IDateRange.
        /// </summary>
        DateTime? IDateRange.EndDate
        {
            get { return BillingEndDate; }
            set { BillingEndDate = value; }
        }

        #endregion Explicit implementation


        /// <summary>
        /// Key of the row, also named in NPoco.PrimaryKey on the class; as a non-nullable Guid it
        /// is Guid.Empty until assigned.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// A byte, so it holds 0 to 255 and can never be null; a new object starts at 0.
        /// </summary>
        [Column("Import_Status")]
        [NPoco.Column("Import_Status")]
        public byte ImportStatus { get; set; }

        [Column("Import_Process_Notes")]
        [NPoco.Column("Import_Process_Notes")]
        public string ImportProcessNotes { get; set; }

        #endregion IDTOBulkImportBase


        [Column("Telephone_Number")]
        [NPoco.Column("Telephone_Number")]
        public string TelephoneNumber { get; set; }


        #region IDTOBulkImportSite

        /// <summary>
        /// Nullable, like the other reference GUIDs below, so a row can carry no site and a NULL
        /// column is read back as null.
        /// </summary>
        [Column("SiteGUID")]
        [NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        #endregion IDTOBulkImportSite


        [Column("CellPhoneTypeGUID")]
        [NPoco.Column("CellPhoneTypeGUID")]
        public Guid? CellPhoneTypeGUID { get; set; }

        [Column("Sim_Number")]
        [NPoco.Column("Sim_Number")]
        public string SimNumber { get; set; }

        [Column("PIN_Number")]
        [NPoco.Column("PIN_Number")]
        public string PINNumber { get; set; }

        /// <summary>
        /// Despite the name, Vendor holds a nullable Guid rather than text, and so does
        /// ServiceProvider below.
        /// </summary>
        [Column("Vendor")]
        [NPoco.Column("Vendor")]
        public Guid? Vendor { get; set; }

        [Column("Service_Provider")]
        [NPoco.Column("Service_Provider")]
        public Guid? ServiceProvider { get; set; }

        /// <summary>
        /// Nullable byte: null maps to a NULL column, otherwise the value is 0 to 255.
        /// </summary>
        [Column("Publishing_Option")]
        [NPoco.Column("Publishing_Option")]
        public byte? PublishingOption { get; set; }


        #region IDTOBulkImportBillable

        [Column("OrganizationGUID")]
        [NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }

        [Column("SubscriberGUID")]
        [NPoco.Column("SubscriberGUID")]
        public Guid? SubscriberGUID { get; set; }

        [Column("CustomerCodeGUID")]
        [NPoco.Column("CustomerCodeGUID")]
        public Guid? CustomerCodeGUID { get; set; }

        [Column("AccountGUID")]
        [NPoco.Column("AccountGUID")]
        public Guid? AccountGUID { get; set; }

        /// <summary>
        /// Backs IDateRange.StartDate; a null here is what that getter reports as
        /// DateTime.MinValue, while the column itself stays NULL.
        /// </summary>
        [Column("Billing_Start_Date")]
        [NPoco.Column("Billing_Start_Date")]
        public DateTime? BillingStartDate { get; set; }

        [Column("Billing_End_Date")]
        [NPoco.Column("Billing_End_Date")]
        public DateTime? BillingEndDate { get; set; }

        #endregion IDTOBulkImportBillable



        [Column("End_User")]
        [NPoco.Column("End_User")]
        public string EndUser { get; set; }

        [Column("Job_Title")]
        [NPoco.Column("Job_Title")]
        public string JobTitle { get; set; }

        [Column("Order_Number")]
        [NPoco.Column("Order_Number")]
        public string OrderNumber { get; set; }

        [Column("Purchase_Order_Number")]
        [NPoco.Column("Purchase_Order_Number")]
        public string PurchaseOrderNumber { get; set; }

        [Column("Cell_Phone_Install_Date")]
        [NPoco.Column("Cell_Phone_Install_Date")]
        public DateTime? CellPhoneInstallDate { get; set; }

        [Column("Purchase_Tracking_Number")]
        [NPoco.Column("Purchase_Tracking_Number")]
        public string PurchaseTrackingNumber { get; set; }

        [Column("Tariff")]
        [NPoco.Column("Tariff")]
        public string Tariff { get; set; }

        /// <summary>
        /// Cell_Misc_1 to Cell_Misc_15 are text slots and Cell_Date_1 to Cell_Date_5 are nullable
        /// dates; each has its own column, matched one to one by the Fd constants in SchemaDef.
        /// </summary>
        [Column("Cell_Misc_1")]
        [NPoco.Column("Cell_Misc_1")]
        public string CellMisc1 { get; set; }

        [Column("Cell_Misc_2")]
        [NPoco.Column("Cell_Misc_2")]
        public string CellMisc2 { get; set; }

        [Column("Cell_Misc_3")]
        [NPoco.Column("Cell_Misc_3")]
        public string CellMisc3 { get; set; }

        [Column("Cell_Misc_4")]
        [NPoco.Column("Cell_Misc_4")]
        public string CellMisc4 { get; set; }

        [Column("Cell_Misc_5")]
        [NPoco.Column("Cell_Misc_5")]
        public string CellMisc5 { get; set; }

        [Column("Cell_Misc_6")]
        [NPoco.Column("Cell_Misc_6")]
        public string CellMisc6 { get; set; }

        [Column("Cell_Misc_7")]
        [NPoco.Column("Cell_Misc_7")]
        public string CellMisc7 { get; set; }

        [Column("Cell_Misc_8")]
        [NPoco.Column("Cell_Misc_8")]
        public string CellMisc8 { get; set; }

        [Column("Cell_Misc_9")]
        [NPoco.Column("Cell_Misc_9")]
        public string CellMisc9 { get; set; }

        [Column("Cell_Misc_10")]
        [NPoco.Column("Cell_Misc_10")]
        public string CellMisc10 { get; set; }

        [Column("Cell_Misc_11")]
        [NPoco.Column("Cell_Misc_11")]
        public string CellMisc11 { get; set; }

        [Column("Cell_Misc_12")]
        [NPoco.Column("Cell_Misc_12")]
        public string CellMisc12 { get; set; }

        [Column("Cell_Misc_13")]
        [NPoco.Column("Cell_Misc_13")]
        public string CellMisc13 { get; set; }

        [Column("Cell_Misc_14")]
        [NPoco.Column("Cell_Misc_14")]
        public string CellMisc14 { get; set; }

        [Column("Cell_Misc_15")]
        [NPoco.Column("Cell_Misc_15")]
        public string CellMisc15 { get; set; }

        [Column("Cell_Date_1")]
        [NPoco.Column("Cell_Date_1")]
        public DateTime? CellDate1 { get; set; }

        [Column("Cell_Date_2")]
        [NPoco.Column("Cell_Date_2")]
        public DateTime? CellDate2 { get; set; }

        [Column("Cell_Date_3")]
        [NPoco.Column("Cell_Date_3")]
        public DateTime? CellDate3 { get; set; }

        [Column("Cell_Date_4")]
        [NPoco.Column("Cell_Date_4")]
        public DateTime? CellDate4 { get; set; }

        [Column("Cell_Date_5")]
        [NPoco.Column("Cell_Date_5")]
        public DateTime? CellDate5 { get; set; }

        /// <summary>
        /// Not nullable, unlike BulkImportFileGUID and ImportedRecordGUID, so every row object
        /// carries a project GUID, Guid.Empty if never set.
        /// </summary>
        [Column("BulkImportProjectGUID")]
        [NPoco.Column("BulkImportProjectGUID")]
        public Guid BulkImportProjectGUID { get; set; }

        [Column("BulkImportFileGUID")]
        [NPoco.Column("BulkImportFileGUID")]
        public Guid? BulkImportFileGUID { get; set; }

        [Column("ImportedRecordGUID")]
        [NPoco.Column("ImportedRecordGUID")]
        public Guid? ImportedRecordGUID { get; set; }


        #region IDeepCopy<DTOBasic>

        /// <summary>
        /// MemberwiseClone copies each property's backing field. Every property is a value type
        /// (Guid, byte, DateTime or their nullable forms) or a string, which cannot be changed in
        /// place, so setting a property on the copy leaves the original unchanged even though the
        /// clone is shallow.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }

        #endregion IDeepCopy<DTOBasic>

    }
}
