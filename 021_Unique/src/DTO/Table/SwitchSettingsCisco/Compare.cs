/*
 * Decides whether two SwitchSettingsCisco records hold equal values in all six mapped columns.
 */
namespace Unique.DTO.Table.SwitchSettingsCisco
{
    public class Compare
    {
        /// <summary>
        /// Checks each property with != and returns false at the first difference, so the order of
        /// checks affects only speed; a null argument throws NullReferenceException on its first
        /// property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.SyncOnlyChanges != second.SyncOnlyChanges) return false;
            if (first.SyncRegistrationLoginInformation != second.SyncRegistrationLoginInformation) return false;
            if (first.SyncRegistrationExtensionMobility != second.SyncRegistrationExtensionMobility) return false;
            if (first.SyncProductSpecificConfigurationLayout != second.SyncProductSpecificConfigurationLayout) return false;
            return true;
        }
    }
}
