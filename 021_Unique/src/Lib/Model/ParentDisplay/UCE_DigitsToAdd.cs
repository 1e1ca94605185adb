/*
 * Extends the display digits-to-add header with its detail rows, matched from this GUID to
 * DigitsToAddGUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_DigitsToAdd : Unique.Lib.Model.Display.UCE_DigitsToAdd {

        [ForeignKey(SourceColumn = "GUID", TargetTable = "UCE_DigitsToAddDetails", TargetColumn = "DigitsToAddGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.UCE_DigitsToAddDetail> UCE_DigitsToAddDetailRecords { get; set; }

    }

}
