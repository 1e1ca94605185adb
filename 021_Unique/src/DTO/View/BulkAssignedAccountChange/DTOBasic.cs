/*
 * Maps one row of the BulkAssignedAccountChange view to an object. Each property carries two
 * column attributes: one names the column through a SchemaDef constant, and one repeats the same
 * name as a literal for NPoco. ExplicitColumns tells NPoco to map only properties that carry its
 * Column attribute. Copy gives a duplicate that can be changed without touching the original.
 */
using System;
using System.Data.SqlTypes;
using System.ComponentModel.DataAnnotations;

using Unique.CoreBase.DTO;

using Unique.Utilities.DTO.Reflection;
using Lib = Unique.Lib;

namespace Unique.DTO.View.BulkAssignedAccountChange
{
    /// <summary>
    /// The view name appears twice here and again in SchemaDef, and all three must stay equal. Each
    /// SchemaDef constant must also match the NPoco literal beside it.
    /// </summary>
    [global::System.Serializable()]
    [TableOrView("BulkAssignedAccountChange")]
    [Lib.NPoco.TableName("BulkAssignedAccountChange")]
    [Lib.NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column(SchemaDef.FdGUID)]
        [Lib.NPoco.Column("GUID")]
        public global::System.Guid GUID { get; set; }
        [Column(SchemaDef.FdBilledAssignmentGUID)]
        [Lib.NPoco.Column("BilledAssignmentGUID")]
        public global::System.Guid BilledAssignmentGUID { get; set; }
        [Column(SchemaDef.FdItemNumberorName)]
        [Lib.NPoco.Column("Item_Number_or_Name")]
        public string ItemNumberorName { get; set; }
        [Column(SchemaDef.FdItemType)]
        [Lib.NPoco.Column("Item_Type")]
        public global::System.Nullable<byte> ItemType { get; set; }
        [Column(SchemaDef.FdChargeType)]
        [Lib.NPoco.Column("ChargeType")]
        public byte ChargeType { get; set; }
        [Column(SchemaDef.FdSiteGUID)]
        [Lib.NPoco.Column("SiteGUID")]
        public global::System.Guid SiteGUID { get; set; }
        [Column(SchemaDef.FdSubscriberGUID)]
        [Lib.NPoco.Column("SubscriberGUID")]
        public global::System.Nullable<global::System.Guid> SubscriberGUID { get; set; }
        [Column(SchemaDef.FdOrganizationGUID)]
        [Lib.NPoco.Column("OrganizationGUID")]
        public global::System.Nullable<global::System.Guid> OrganizationGUID { get; set; }
        [Column(SchemaDef.FdBillingAccountGUID)]
        [Lib.NPoco.Column("BillingAccountGUID")]
        public global::System.Guid BillingAccountGUID { get; set; }
        [Column(SchemaDef.FdBillingStartDate)]
        [Lib.NPoco.Column("Billing_Start_Date")]
        public global::System.DateTime BillingStartDate { get; set; }
        [Column(SchemaDef.FdBillingEndDate)]
        [Lib.NPoco.Column("Billing_End_Date")]
        public global::System.Nullable<global::System.DateTime> BillingEndDate { get; set; }
        [Column(SchemaDef.FdBillToDate)]
        [Lib.NPoco.Column("Bill_To_Date")]
        public global::System.Nullable<global::System.DateTime> BillToDate { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type or a string,
        /// so setting a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
