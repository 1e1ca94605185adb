/*
 * Reports whether two NumberPlanAlternateRangeListing records agree on the key and all three other
 * columns. The directory number string is compared ordinally and case-sensitively, and a null
 * argument throws.
 */
using System;

namespace Unique.DTO.Table.NumberPlanAlternateRangeListing
{
    public class Compare
    {
        #region IsMatch
        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID!=second.GUID)  return (false);
			if (first.AlternateListingDirectoryNumber!=second.AlternateListingDirectoryNumber)  return (false);
			if (first.NumberPlanAlternateRangeGUID!=second.NumberPlanAlternateRangeGUID)  return (false);
			if (first.NumberPlanListingGUID!=second.NumberPlanListingGUID)  return (false);
		return (true);
        }
        #endregion
    }
}
