/*
 * Decides whether two NumberPlanDataSync records are identical across every column, from the key
 * and sync bookkeeping fields through each value paired with its _CAIRS counterpart. Checks run in
 * declaration order, and the method returns false at the first difference and true only if all
 * pass.
 */
using System;

namespace Unique.DTO.Table.NumberPlanDataSync
{
    public class Compare
    {
        #region IsMatch
        /// <summary>
        /// Both arguments must be non-null, because reading a property of a null argument throws
        /// NullReferenceException.
        /// </summary>
        public static Boolean IsMatch(DTOBasic first, DTOBasic second)
        {
            // The key is compared too, so two rows with the same content but different GUIDs do
            // not match.
            if (first.GUID != second.GUID) return (false);
            if (first.SyncProjectGUID != second.SyncProjectGUID) return (false);
            // ProcessingState, RecordState and Status are included, so a change to processing
            // state alone makes records unequal.
            if (first.ProcessingState != second.ProcessingState) return (false);
            if (first.RecordState != second.RecordState) return (false);
            if (first.Status != second.Status) return (false);

            // On nullable types such as Guid? and byte?, != treats two nulls as equal and a null
            // against any value as different, so null does not match Guid.Empty.
            if (first.NumberPlanMainGUID != second.NumberPlanMainGUID) return (false);
            if (first.NumberPlanMainGUIDCAIRS != second.NumberPlanMainGUIDCAIRS) return (false);
            // Strings compare by ordinal value, so a difference in case counts as a mismatch, and
            // null does not equal an empty string.
            if (first.NumberPlanName != second.NumberPlanName) return (false);
            if (first.NumberPlanNameCAIRS != second.NumberPlanNameCAIRS) return (false);
            if (first.NumberPlanType != second.NumberPlanType) return (false);
            if (first.NumberPlanTypeCAIRS != second.NumberPlanTypeCAIRS) return (false);
            if (first.PrimaryBillingSiteGUID != second.PrimaryBillingSiteGUID) return (false);
            if (first.PrimaryBillingSiteGUIDCAIRS != second.PrimaryBillingSiteGUIDCAIRS) return (false);
            if (first.DialLength != second.DialLength) return (false);
            if (first.DialLengthCAIRS != second.DialLengthCAIRS) return (false);
            if (first.CountryCode != second.CountryCode) return (false);
            if (first.CountryCodeCAIRS != second.CountryCodeCAIRS) return (false);
            if (first.AreaCode != second.AreaCode) return (false);
            if (first.AreaCodeCAIRS != second.AreaCodeCAIRS) return (false);
            if (first.DirectoryNumberMask != second.DirectoryNumberMask) return (false);
            if (first.DirectoryNumberMaskCAIRS != second.DirectoryNumberMaskCAIRS) return (false);
            if (first.DSNExchange != second.DSNExchange) return (false);
            if (first.DSNExchangeCAIRS != second.DSNExchangeCAIRS) return (false);
            if (first.MonthsBeforeReuse != second.MonthsBeforeReuse) return (false);
            if (first.MonthsBeforeReuseCAIRS != second.MonthsBeforeReuseCAIRS) return (false);
            if (first.Official != second.Official) return (false);
            if (first.OfficialCAIRS != second.OfficialCAIRS) return (false);
            if (first.CairsPrefix != second.CairsPrefix) return (false);
            if (first.CairsPrefixCAIRS != second.CairsPrefixCAIRS) return (false);
            if (first.SwitchPrefix != second.SwitchPrefix) return (false);
            if (first.SwitchPrefixCAIRS != second.SwitchPrefixCAIRS) return (false);
            if (first.BaseDigits != second.BaseDigits) return (false);
            if (first.BaseDigitsCAIRS != second.BaseDigitsCAIRS) return (false);
            if (first.Interface911Prefix != second.Interface911Prefix) return (false);
            if (first.Interface911PrefixCAIRS != second.Interface911PrefixCAIRS) return (false);
            if (first.StandardDirectoryLinkOption != second.StandardDirectoryLinkOption) return (false);
            if (first.StandardDirectoryLinkOptionCAIRS != second.StandardDirectoryLinkOptionCAIRS) return (false);
            if (first.StandardDirectoryPrefix != second.StandardDirectoryPrefix) return (false);
            if (first.StandardDirectoryPrefixCAIRS != second.StandardDirectoryPrefixCAIRS) return (false);
            // Reached only when all 39 compared columns agree.
            return (true);
        }
        #endregion
    }
}
