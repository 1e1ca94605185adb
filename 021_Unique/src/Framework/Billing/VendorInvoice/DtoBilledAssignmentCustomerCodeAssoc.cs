using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.Framework.Billing.VendorInvoice
{
    /// <summary>
    /// A billed assignment with one of its customer code associations, as BilledAssignmentAssocCommand
    /// reads it: GUID, ItemType and DeleteDate come from BilledAssignment, BilledAssignmentGUID and
    /// the billing dates from CustomerCodeBilledAssignmentAssoc. A billed assignment with no
    /// association gives one row whose BilledAssignmentGUID is null.
    /// </summary>
    [Serializable]
    [TableOrView("BilledAssignment")]
    public class DtoBilledAssignmentCustomerCodeAssoc : IDTOBase
    {
        /// <summary>The billed assignment's GUID.</summary>
        [Column("GUID")]
        public Guid GUID { get; set; }

        [Column("Item_Type")]
        public byte? ItemType { get; set; }

        /// <summary>The billed assignment's delete date.</summary>
        [Column("Delete_Date")]
        public DateTime? DeleteDate { get; set; }

        /// <summary>The association's billed assignment GUID; null when there is no association.</summary>
        [Column("BilledAssignmentGUID")]
        public Guid? BilledAssignmentGUID { get; set; }

        [Column("Billing_Start_Date")]
        public DateTime? BillingStartDate { get; set; }

        [Column("Billing_End_Date")]
        public DateTime? BillingEndDate { get; set; }
    }
}
