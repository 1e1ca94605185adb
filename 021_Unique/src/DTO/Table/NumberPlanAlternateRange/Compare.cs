/*
 * Decides whether two NumberPlanAlternateRange records hold equal values in every mapped column,
 * the key included, and returns false at the first column that differs.
 */
using System;

namespace Unique.DTO.Table.NumberPlanAlternateRange
{
    public class Compare
    {
        #region IsMatch
        /// <summary>
        /// A null argument throws on the first property read.
        /// </summary>
        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID!=second.GUID)  return (false);
			if (first.NumberPlanGUID!=second.NumberPlanGUID)  return (false);
			if (first.AlternateNumberRangeName!=second.AlternateNumberRangeName)  return (false);
			if (first.AlternateNumberPrefix!=second.AlternateNumberPrefix)  return (false);
			if (first.DirectoryNumberSuffixDigitCount!=second.DirectoryNumberSuffixDigitCount)  return (false);
		return (true);
        }
        #endregion
    }
}
