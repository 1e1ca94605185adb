/*
 * Reuses the Display period number aggregate model unchanged, adding only the two class
 * attributes.
 */
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingPeriodNumberAggregate : Unique.Lib.Model.Display.BillingPeriodNumberAggregate

{
}
}
