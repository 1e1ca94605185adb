/*
 * Extends the Display ActionKeyDefinition with the User_Activity_Log rows whose ActionGUID equals
 * this row's GUID.
 */
using System.Collections.Generic;
using System.Web;

using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class ActionKeyDefinition : Unique.Lib.Model.Display.ActionKeyDefinition
    {
        /// <summary>
        /// Marked Ignore and never filled here, so it stays null until assigned.
        /// </summary>
        [ForeignKey(SourceColumn = "GUID", TargetTable = "User_Activity_Log", TargetColumn = "ActionGUID")]
        [Ignore]
        public IEnumerable<UserActivityLog> UserActivityLogRecords { get; set; }
    }
}
