/*
 * Prices one call record. It loads CairsPricingDataMaster once per manager and reuses it, finds
 * the rate matching the call, sets the call's location name and cost, and then saves it through
 * the base class's UpdateCallRecord, whose result it returns.
 */
using Unique.DTO.Model;
using Unique.DTO.Table.CallRecord;

namespace Unique.Framework.CallRecord.UCEPricing
{
    public class CairsPricingManager : PricingManagerBase
    {
        CairsPricingDataMaster m_data;
        MatchingRateData m_match;

        public bool UpdatePricing(DTOBasic callDTO)
        {
            LoadPricingDataMatchingCall(callDTO);
            return DoPricingUpdate(callDTO);
        }

        private void LoadPricingDataMatchingCall(DTOBasic callDTO)
        {
            if (m_data == null)
            {
                m_data = CairsPricingDataMaster.Load();
            }
            m_match = m_data.LoadMatch(callDTO);
        }

        private bool DoPricingUpdate(DTOBasic callDTO)
        {
            var callWrapper = DTOWrapperFactory.Create<DTOBasic>(callDTO, false, false, true);
            m_match = m_data.LoadMatch(callDTO);
            m_match.SetLocationName(callDTO);
            m_match.UpdateCost(callDTO);
            return UpdateCallRecord(callWrapper);
        }

    }

}
