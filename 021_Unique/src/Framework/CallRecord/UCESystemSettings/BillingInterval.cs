/*
 * Billing increment: per second (0), six seconds (1) or per minute (2). These are the same values
 * as CallBillingInterval's.
 */
namespace Unique.Framework.CallRecord.UCESystemSettings
{
    public enum BillingInterval
    {
        OneSecondBilling = 0,
        SixSecondBilling = 1,
        PerMinuteBilling = 2,
    }
}
