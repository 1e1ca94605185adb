/*
 * Extends the Display Assignment with the CrossConnect rows whose AssignmentGUID equals this row's
 * GUID.
 */
using System.Collections.Generic;
using System.Web;

using Unique.Lib.NPoco;
using Unique.Lib.Model.Display;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class Assignment : Unique.Lib.Model.Display.Assignment
    {
        /// <summary>
        /// Null until something assigns it, since nothing here loads it.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "CrossConnect", TargetColumn = "AssignmentGUID")]
        [Ignore]
        public IEnumerable<CrossConnect> CrossConnectRecords { get; set; }
    }
}
