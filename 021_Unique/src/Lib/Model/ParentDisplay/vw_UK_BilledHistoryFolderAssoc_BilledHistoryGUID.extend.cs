/*
 * Reuses the Display vw_UK_BilledHistoryFolderAssoc_BilledHistoryGUID columns unchanged, adding no
 * members here.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class vw_UK_BilledHistoryFolderAssoc_BilledHistoryGUID : Unique.Lib.Model.Display.vw_UK_BilledHistoryFolderAssoc_BilledHistoryGUID
    {
    }
}
