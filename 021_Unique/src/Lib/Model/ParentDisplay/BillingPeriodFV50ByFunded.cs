/*
 * Reuses the Display FV50 by-funded model unchanged, adding only the two class attributes.
 */
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingPeriodFV50ByFunded : Unique.Lib.Model.Display.BillingPeriodFV50ByFunded

{
}
}
