/*
 * Extends Display.IntercomGroup with its member rows, linked from this row's GUID.
 */
using System.Collections.Generic;
using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class IntercomGroup : Display.IntercomGroup
    {
		/// <summary>
		/// IntercomGroupMember rows whose IntercomGroupGUID equals this GUID; this class never
		/// fills it.
		/// </summary>
		[ForeignKey(SourceColumn = "GUID", TargetTable = "IntercomGroupMember", TargetColumn = "IntercomGroupGUID")]
        [Ignore]
		public IEnumerable<Unique.Lib.Model.Display.IntercomGroupMember> IntercomGroupMemberRecords { get; set; }
    }

}
