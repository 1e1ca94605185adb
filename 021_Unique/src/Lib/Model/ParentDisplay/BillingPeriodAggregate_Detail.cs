/*
 * Reuses the Display aggregate-detail model unchanged, adding only the two class attributes.
 */
using Newtonsoft.Json;
using System.Web.UI;
using Unique.Lib.NPoco;
namespace Unique.Lib.Model.ParentDisplay {
[ExplicitColumns]
[DisplayModel]
public class BillingPeriodAggregate_Detail : Unique.Lib.Model.Display.BillingPeriodAggregate_Detail

{
}
}
