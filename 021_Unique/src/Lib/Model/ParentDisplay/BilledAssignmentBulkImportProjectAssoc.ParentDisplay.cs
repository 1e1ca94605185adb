/*
 * Re-exposes the Display BilledAssignmentBulkImportProjectAssoc model under ParentDisplay, adding
 * no members of its own.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentBulkImportProjectAssoc : Unique.Lib.Model.Display.BilledAssignmentBulkImportProjectAssoc
    {
    }
}
