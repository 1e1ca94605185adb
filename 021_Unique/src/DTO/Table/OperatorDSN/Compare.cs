/*
 * Compares two OperatorDSN records field by field over all fifteen mapped properties. It returns
 * true only when every one is equal and exits on the first mismatch. Strings are compared
 * ordinally and case-sensitively, while the nullable GUIDs and the rate are compared by value,
 * with null equal only to null.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.OperatorDSN
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.DSNListing != second.DSNListing)
                return false;
            if (first.Keyword != second.Keyword)
                return false;
            if (first.City != second.City)
                return false;
            if (first.StateGUID != second.StateGUID)
                return false;
            if (first.CommercialExchange != second.CommercialExchange)
                return false;
            if (first.DSNTelephone != second.DSNTelephone)
                return false;
            if (first.DSNOperatorNumber != second.DSNOperatorNumber)
                return false;
            if (first.CountryGUID != second.CountryGUID)
                return false;
            if (first.Is4Wire != second.Is4Wire)
                return false;
            if (first.PublishListing != second.PublishListing)
                return false;
            if (first.ProtectedRecord != second.ProtectedRecord)
                return false;
            // Decimal equality ignores trailing zeros, so rates of 0.10 and 0.1 match, while null
            // against 0 does not.
            if (first.PerMinuteRate != second.PerMinuteRate)
                return false;
            if (first.RegionGUID != second.RegionGUID)
                return false;
            // Notes is compared last, and even a difference only in whitespace counts as a
            // mismatch.
            if (first.Notes != second.Notes)
                return false;
            return true;
        }
    }
}
