/*
 * Extends the Display AutomaticCallDistributionGroup with its member rows, whose AcdGroupGUID
 * column equals this group's GUID.
 */
using System.Collections.Generic;
using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class AutomaticCallDistributionGroup : Unique.Lib.Model.Display.AutomaticCallDistributionGroup
    {
        /// <summary>
        /// The element type is the Display member, not the ParentDisplay subclass, so these
        /// children have no extra collections.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "AutomaticCallDistributionMember", TargetColumn = "AcdGroupGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.AutomaticCallDistributionMember> AutomaticCallDistributionMemberRecords { get; set; }
    }
}
