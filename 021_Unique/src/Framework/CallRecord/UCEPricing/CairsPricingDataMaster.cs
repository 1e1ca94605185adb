using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.DTO.Table.CallRecord;
using CallDialRateZoneAssocDTO = Unique.DTO.Table.UCECallDialRateZoneAssoc.DTOBasic;
using CallPricingGroupDTO = Unique.DTO.Table.UCECallPricingGroup.DTOBasic;
using CallPricingSwitchAssocDTO = Unique.DTO.Table.UCECallPricingSwitchAssoc.DTOBasic;
using CallTypePricingDTO = Unique.DTO.Table.UCECallTypePricing.DTOBasic;
using CallTypesDTO = Unique.DTO.Table.UCECallTypes.DTOBasic;
using DialCodesDTO = Unique.DTO.Table.UCEDialCodes.DTOBasic;
using RatesDTO = Unique.DTO.Table.UCERates.DTOBasic;
using ZoneTimesDTO = Unique.DTO.Table.UCEZoneTimes.DTOBasic;

namespace Unique.Framework.CallRecord.UCEPricing
{
    /// <summary>
    /// The UCE pricing tables, read once for a pricing run: the call types with their pricing by
    /// pricing group, the pricing group of each switch, the dial codes, and the zone rates.
    /// </summary>
    public class CairsPricingDataMaster
    {
        private Dictionary<string, PricingCallTypeItem> m_callTypes;
        private Dictionary<Guid, PricingGroupMain> m_groupBySwitch;
        private List<DialCodesDTO> m_dialCodes;
        private List<CallDialRateZoneAssocDTO> m_zoneAssocs;
        private List<ZoneTimesDTO> m_zoneTimes;
        private List<RatesDTO> m_rates;
        private int m_unitValue;

        public static CairsPricingDataMaster Load()
        {
            var data = new CairsPricingDataMaster();
            data.m_callTypes = new Dictionary<string, PricingCallTypeItem>(StringComparer.OrdinalIgnoreCase);
            var byGuid = new Dictionary<Guid, PricingCallTypeItem>();
            foreach (var callType in CommonQuery<CallTypesDTO>.List())
            {
                var item = new PricingCallTypeItem(callType);
                byGuid[callType.GUID] = item;
                if (!string.IsNullOrEmpty(callType.CallType))
                    data.m_callTypes[callType.CallType.Trim()] = item;
            }
            foreach (var pricing in CommonQuery<CallTypePricingDTO>.List())
            {
                if (byGuid.TryGetValue(pricing.CallTypeGUID, out var item))
                    item.IndexPricingAssoc(pricing);
            }
            var groups = CommonQuery<CallPricingGroupDTO>.List().ToDictionary(g => g.GUID, g => new PricingGroupMain(g));
            data.m_groupBySwitch = new Dictionary<Guid, PricingGroupMain>();
            foreach (var assoc in CommonQuery<CallPricingSwitchAssocDTO>.List())
            {
                if (groups.TryGetValue(assoc.CallPricingGroupGUID, out var group))
                    data.m_groupBySwitch[assoc.SwitchGUID] = group;
            }
            data.m_dialCodes = CommonQuery<DialCodesDTO>.List();
            data.m_zoneAssocs = CommonQuery<CallDialRateZoneAssocDTO>.List();
            data.m_zoneTimes = CommonQuery<ZoneTimesDTO>.List();
            data.m_rates = CommonQuery<RatesDTO>.List();
            // The rates are stored per Unit_Value units (100: in cents), as the legacy pricing reads them.
            data.m_unitValue = SystemSetting.LoadStandard.GetInteger("Unit_Value", 100);
            return data;
        }

        /// <summary>
        /// The rates that price the call: its call type's pricing in the pricing group of its switch
        /// (the only pricing of the call type when the switch has no group), the longest dial code
        /// of that pricing that begins the called number, and with zone billing the rate of the
        /// dial code's rate group for the zone time of the call.
        /// </summary>
        public MatchingRateData LoadMatch(DTOBasic callDTO)
        {
            var match = new MatchingRateData(m_unitValue);
            if (string.IsNullOrEmpty(callDTO.CallType) || !m_callTypes.TryGetValue(callDTO.CallType.Trim(), out var callType))
                return match;
            PricingGroupMain group = null;
            if (callDTO.SwitchGUID.HasValue)
                m_groupBySwitch.TryGetValue(callDTO.SwitchGUID.Value, out group);
            var pricing = callType.ResolvePricingAssoc(group);
            if (pricing == null)
                return match;
            match.Pricing = pricing;
            match.FirstPeriod = pricing.FirstPeriod;
            match.FirstCost = pricing.FirstCost;
            match.OtherPeriod = pricing.OtherPeriod;
            match.OtherCost = pricing.OtherCost;

            string number = (callDTO.CalledNumber ?? string.Empty).Trim();
            if (pricing.DialCodesGroupGUID.HasValue && number.Length > 0)
            {
                match.DialCode = m_dialCodes
                    .Where(d => d.DialCodesGroupGUID == pricing.DialCodesGroupGUID.Value && !string.IsNullOrEmpty(d.Code) && number.StartsWith(d.Code.Trim()))
                    .OrderByDescending(d => d.Code.Trim().Length).FirstOrDefault();
            }
            if (pricing.UseZoneBilling && match.DialCode != null)
            {
                var zone = m_zoneAssocs.FirstOrDefault(z => z.CallPricingGroupGUID == pricing.CallPricingGroupGUID && z.DialCodeGUID == match.DialCode.GUID);
                if (zone?.RateGroupsGUID != null && zone.ZoneGroupsGUID != null)
                {
                    DateTime called = callDTO.DateCalled ?? callDTO.CallDate;
                    var zoneTime = m_zoneTimes.FirstOrDefault(t => t.ZoneGroupsGUID == zone.ZoneGroupsGUID.Value && OnDay(t, called.DayOfWeek)
                        && called.TimeOfDay >= t.StartTime.TimeOfDay && called.TimeOfDay <= t.EndTime.TimeOfDay);
                    var rate = zoneTime == null ? null : m_rates.FirstOrDefault(r => r.RateGroupsGUID == zone.RateGroupsGUID.Value && r.RateTypesGUID == zoneTime.RateTypesGUID);
                    if (rate != null)
                    {
                        match.FirstPeriod = rate.FirstPeriod;
                        match.FirstCost = rate.FirstCost;
                        match.OtherPeriod = rate.OtherPeriod;
                        match.OtherCost = rate.OtherCost;
                    }
                }
            }
            return match;
        }

        private static bool OnDay(ZoneTimesDTO time, DayOfWeek day)
        {
            switch (day)
            {
                case DayOfWeek.Monday: return time.Monday;
                case DayOfWeek.Tuesday: return time.Tuesday;
                case DayOfWeek.Wednesday: return time.Wednesday;
                case DayOfWeek.Thursday: return time.Thursday;
                case DayOfWeek.Friday: return time.Friday;
                case DayOfWeek.Saturday: return time.Saturday;
                default: return time.Sunday;
            }
        }
    }

    /// <summary>The rates and the dial code that price one call.</summary>
    public class MatchingRateData
    {
        private readonly int m_unitValue;

        public MatchingRateData(int unitValue)
        {
            m_unitValue = unitValue;
        }

        public CallTypePricingDTO Pricing { get; set; }
        public DialCodesDTO DialCode { get; set; }
        public int FirstPeriod { get; set; }
        public float FirstCost { get; set; }
        public int OtherPeriod { get; set; }
        public float OtherCost { get; set; }

        /// <summary>The called place of the dial code (country, state, city), when a dial code fits.</summary>
        public void SetLocationName(DTOBasic callDTO)
        {
            if (DialCode == null)
                return;
            callDTO.Country = DialCode.Country?.Trim();
            callDTO.State = DialCode.State?.Trim();
            callDTO.City = DialCode.City?.Trim();
        }

        /// <summary>
        /// Prices the call when its call type has a pricing: the duration (minutes) in seconds, free
        /// within the grace time, less the adjustment seconds; the first period at the first cost
        /// (prorated when shorter, once as a flat fee when the period is 0), the rest at the other
        /// cost per other period; costs are per Unit_Value units. The call is marked priced.
        /// </summary>
        public void UpdateCost(DTOBasic callDTO)
        {
            if (Pricing == null)
                return;
            double seconds = callDTO.Duration * 60;
            if (seconds < Pricing.GraceTime)
                seconds = 0;
            else
                seconds = Math.Max(0, seconds - Pricing.Adjustment);
            double first = (double)FirstCost / m_unitValue, other = (double)OtherCost / m_unitValue, cost = 0;
            if (seconds > 0 && first > 0)
            {
                if (FirstPeriod == 0)
                    cost = first;
                else if (FirstPeriod > 0 && seconds > FirstPeriod)
                    cost = first + (other > 0 && OtherPeriod > 0 ? other * ((seconds - FirstPeriod) / OtherPeriod) : 0);
                else if (FirstPeriod > 0)
                    cost = first * (seconds / FirstPeriod);
            }
            callDTO.Cost = Math.Round((decimal)cost, 4);
            callDTO.IsPriced = true;
        }
    }
}
