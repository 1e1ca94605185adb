// The dynamic billing models that 018 BillingRunCommit and IBillingCommand name (moved here from the
// billing engine's stand-ins, which keep the loaders).
namespace Unique.Framework.Billing.Dynamic.Model
{
    /// <summary>
    /// The dynamic billing settings (LoadBillingSettings.Load).
    /// </summary>
    public class BillingSettingsModel
    {
    }

    /// <summary>
    /// One billing period's data: the run and the settings it was loaded with
    /// (LoadBillingPeriodData.Load); each IBillingCommand processes it.
    /// </summary>
    public class BillingData
    {
        public Unique.DTO.Table.BillingPeriodRun.DTOBasic Run { get; set; }
        public BillingSettingsModel Settings { get; set; }
    }
}
