namespace Unique.Framework.CallRecord.UCEPricing
{
    /// <summary>
    /// A call pricing group (UCECallPricingGroup row), as a site's calls are priced by it
    /// (PricingCallTypeItem.ResolvePricingAssoc picks the call type's pricing of this group).
    /// </summary>
    public class PricingGroupMain
    {
        public PricingGroupMain(Unique.DTO.Table.UCECallPricingGroup.DTOBasic p_DTO)
        {
            DTO = p_DTO;
        }

        public Unique.DTO.Table.UCECallPricingGroup.DTOBasic DTO { get; private set; }
    }
}
