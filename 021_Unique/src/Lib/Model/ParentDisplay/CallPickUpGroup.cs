/*
 * Extends the call pickup group display model with one child collection holding its members,
 * linked by this record's GUID.
 */
using System.Collections.Generic;

namespace Unique.Lib.Model.ParentDisplay
{
    using System.Collections.Generic;
    using Unique.Lib.Model.Display;
    using Unique.Lib.NPoco;
    
    [ExplicitColumns]
    [DisplayModel]
    public class CallPickUpGroup : Unique.Lib.Model.Display.CallPickUpGroup
    {
        #region Children
        /// <summary>
        /// Matches CallPickUpGroupGUID in CallPickUpGroupMember. The element type is the Display
        /// member model, not the ParentDisplay one.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CallPickUpGroupMember", TargetColumn = "CallPickUpGroupGUID")]
        [Ignore]
        public IEnumerable<Unique.Lib.Model.Display.CallPickUpGroupMember> CallPickUpGroupMemberRecords {get;set;}
        #endregion
    }
}
