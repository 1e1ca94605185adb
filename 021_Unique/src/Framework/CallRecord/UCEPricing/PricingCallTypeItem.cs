/*
 * Wraps one call type together with its pricing associations, indexed by pricing group GUID, and
 * picks the association that applies to a site's pricing group.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.SystemSetting.Data;
using UCECallTypePricingDTOBasic = Unique.DTO.Table.UCECallTypePricing.DTOBasic;
using UCECallTypesDTOBasic = Unique.DTO.Table.UCECallTypes.DTOBasic;

namespace Unique.Framework.CallRecord.UCEPricing
{
    public class PricingCallTypeItem
    {
        public PricingCallTypeItem(UCECallTypesDTOBasic p_DTO)
            : this()
        {
            DTO = p_DTO;
        }

        public PricingCallTypeItem()
        {
            LookupByPricingGroupGUID = new Dictionary<Guid, UCECallTypePricingDTOBasic>();
        }

        public UCECallTypesDTOBasic DTO { get; private set; }
        private Dictionary<Guid, UCECallTypePricingDTOBasic> LookupByPricingGroupGUID;

        public void IndexPricingAssoc(UCECallTypePricingDTOBasic assocDTO)
        {
            // A later association for the same pricing group replaces the earlier one.
            LookupByPricingGroupGUID[assocDTO.CallPricingGroupGUID] = assocDTO;
        }

        /// <summary>
        /// With a pricing group, returns its exact association or null. With none, returns the only
        /// association when exactly one is indexed, and otherwise null.
        /// </summary>
        public UCECallTypePricingDTOBasic ResolvePricingAssoc(PricingGroupMain sitePricingGroup)
        {
            if (sitePricingGroup != null)
            {
                UCECallTypePricingDTOBasic assocDTO;
                if (!LookupByPricingGroupGUID.TryGetValue(sitePricingGroup.DTO.GUID, out assocDTO))
                    return null;
                return assocDTO;
            }
            else if (LookupByPricingGroupGUID.Count == 1) //this is a bit hinky - only using records because the callrecord commodity does not have a location
            {
                return LookupByPricingGroupGUID.First().Value;
            }
            return null;
        }
    }
}
