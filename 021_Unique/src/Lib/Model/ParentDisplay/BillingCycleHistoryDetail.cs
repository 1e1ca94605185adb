/*
 * Reuses the Display cycle-history detail model, adding only the two class attributes.
 */
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingCycleHistoryDetail : Unique.Lib.Model.Display.BillingCycleHistoryDetail

{
}
}
