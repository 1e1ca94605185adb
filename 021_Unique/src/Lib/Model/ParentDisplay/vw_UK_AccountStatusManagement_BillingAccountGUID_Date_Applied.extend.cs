/*
 * Reuses the Display vw_UK_AccountStatusManagement_BillingAccountGUID_Date_Applied columns
 * unchanged, adding no members under ParentDisplay.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
    [ExplicitColumns]
    [DisplayModel]
    public class vw_UK_AccountStatusManagement_BillingAccountGUID_Date_Applied : Unique.Lib.Model.Display.vw_UK_AccountStatusManagement_BillingAccountGUID_Date_Applied
    {
    }
}
