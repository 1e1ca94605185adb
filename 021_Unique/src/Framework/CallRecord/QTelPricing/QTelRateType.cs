/*
 * Rate periods for call pricing, numbered 1 to 4 with no zero member.
 */
namespace Unique.Framework.CallRecord.QTelPricing
{
    public enum QTelRateType
    {
        Day = 1,
        Evening = 2,
        Night = 3,
        LateNight = 4
    }
}
