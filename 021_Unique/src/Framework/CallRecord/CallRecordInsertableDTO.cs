/*
 * Maps one row of the CallRecord table for NPoco. Because of ExplicitColumns, only properties
 * marked with Column are read or written. The primary key GUID is not auto-incremented, so the
 * caller supplies it. The class carries data only and has no logic. A non-nullable property that
 * is left unset is written as its type's default, such as Guid.Empty, 0 or DateTime.MinValue.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Framework.CallRecord
{
    /// <summary>
    /// The stored columns of a CallRecord (or CallRecordArchive) row: the call record's columns less
    /// the ones the table computes (Call_Duration, Minutes, Year_Month, IsBilled, Date_Called), which
    /// an insert may not name.
    /// </summary>
    [ExplicitColumns]
    [TableName("CallRecord"), PrimaryKey("GUID", AutoIncrement = false)]
    [Serializable]
    public class CallRecordInsertableDTO
    {
        /// <summary>
        /// Primary key; with AutoIncrement false nothing generates it, so an insert with it unset
        /// writes Guid.Empty and a second such insert repeats that key.
        /// </summary>
        [Column("GUID")]
        public Guid GUID { get; set; }

        [Column("BACGUID")]
        public Nullable<Guid> BACGUID { get; set; }

        [Column("BASGUID")]
        public Nullable<Guid> BASGUID { get; set; }

        [Column("OrgGUID")]
        public Nullable<Guid> OrgGUID { get; set; }

        [Column("SiteGUID")]
        public Nullable<Guid> SiteGUID { get; set; }

        [Column("SwitchGUID")]
        public Nullable<Guid> SwitchGUID { get; set; }

        /// <summary>
        /// Non-nullable, so a record built without a call date is stored with DateTime.MinValue
        /// rather than left empty.
        /// </summary>
        [Column("Call_Date")]
        public DateTime CallDate { get; set; }

        [Column("Extension")]
        public string Extension { get; set; }

        [Column("Commercial_Number")]
        public string CommercialNumber { get; set; }

        [Column("Call_Type")]
        public string CallType { get; set; }

        [Column("Auth_Code")]
        public string AuthCode { get; set; }

        [Column("Country")]
        public string Country { get; set; }

        [Column("State")]
        public string State { get; set; }

        [Column("City")]
        public string City { get; set; }

        [Column("Called_Number")]
        public string CalledNumber { get; set; }

        [Column("Trunk")]
        public string Trunk { get; set; }

        /// <summary>
        /// Decimal, unlike the float costs the pricing works with; an unset cost is stored as 0
        /// rather than null.
        /// </summary>
        [Column("Cost")]
        public Decimal Cost { get; set; }

        [Column("Duration")]
        public double Duration { get; set; }

        [Column("BilledHistoryGUID")]
        public Nullable<Guid> BilledHistoryGUID { get; set; }

        /// <summary>
        /// Nullable flags such as this one can stay null, which is distinct from false when
        /// filtering on them.
        /// </summary>
        [Column("Extension_Updated")]
        public Nullable<bool> ExtensionUpdated { get; set; }

        [Column("Foreign_Currency")]
        public Nullable<Decimal> ForeignCurrency { get; set; }

        [Column("Cell_Phone_Imported")]
        public Nullable<bool> CellPhoneImported { get; set; }

        [Column("VendorMediaImportProjectGUID")]
        public Nullable<Guid> VendorMediaImportProjectGUID { get; set; }

        [Column("VendorMediaImportPrjFileGUID")]
        public Nullable<Guid> VendorMediaImportPrjFileGUID { get; set; }

        [Column("VendorMediaImportPrjGroupGUID")]
        public Nullable<Guid> VendorMediaImportPrjGroupGUID { get; set; }

        [Column("Is_Priced")]
        public Nullable<bool> IsPriced { get; set; }

        [Column("SubscriberGUID")]
        public Nullable<Guid> SubscriberGUID { get; set; }

        [Column("BillingRunGUID")]
        public Nullable<Guid> BillingRunGUID { get; set; }

        [Column("CustomerCodeGUID")]
        public Nullable<Guid> CustomerCodeGUID { get; set; }
    }
}
