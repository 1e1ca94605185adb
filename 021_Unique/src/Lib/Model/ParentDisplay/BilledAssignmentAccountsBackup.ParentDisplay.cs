/*
 * Re-exposes the Display BilledAssignmentAccountsBackup model in ParentDisplay, adding no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentAccountsBackup : Unique.Lib.Model.Display.BilledAssignmentAccountsBackup
    {
    }
}
