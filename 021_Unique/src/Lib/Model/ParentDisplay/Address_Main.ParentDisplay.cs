/*
 * Extends the Display Address_Main with three child collections that point back at this address
 * through its GUID. The ForeignKey attributes name the child tables and the columns they use, and
 * nothing here loads the collections.
 */
using System.Collections.Generic;
using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Address_Main : Unique.Lib.Model.Display.Address_Main
    {
        /// <summary>
        /// CommandingOfficer rows whose AddressGUID equals this GUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CommandingOfficer", TargetColumn = "AddressGUID")]
        [Ignore]
        public IEnumerable<CommandingOfficer> CommandingOfficerRecords { get; set; }

        /// <summary>
        /// BillingAccount rows pointing here through BillingAddressGUID, not AddressGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccount", TargetColumn = "BillingAddressGUID")]
        [Ignore]
        public IEnumerable<BillingAccount> BillingAccountRecords { get; set; }

        /// <summary>
        /// Association rows linking billing accounts to this address via AddressGUID.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "BillingAccountAddressAssoc", TargetColumn = "AddressGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.BillingAccountAddressAssoc> BillingAccountAddressAssocRecords { get; set; }
    }
}
