/*
 * Decides whether two SetMain rows carry the same values by testing one property after another and
 * returning false at the first difference. Strings compare by ordinal value. Nullable Guid, bool
 * and int fields treat two nulls as equal, and null against a value as unequal.
 */
namespace Unique.DTO.Table.SetMain {
    public class Compare {
        public static bool IsMatch(DTOBasic first, DTOBasic second) {
            // Both arguments are read without a null check, so passing null throws
            // NullReferenceException on this first comparison.
            if (first.GUID != second.GUID) return false;
            if (first.SiteGUID != second.SiteGUID) return false;
            if (first.SetDeviceIdentifier != second.SetDeviceIdentifier) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.OrganizationGUID != second.OrganizationGUID) return false;
            if (first.SubscriberGUID != second.SubscriberGUID) return false;
            if (first.TCOGuid != second.TCOGuid) return false;
            if (first.SetTemplateGUID != second.SetTemplateGUID) return false;
            if (first.SetTypeGUID != second.SetTypeGUID) return false;
            if (first.PortGUID != second.PortGUID) return false;
            // PortDescription and the other strings compare case-sensitively, so "Port A" and
            // "port a" differ. A null and an empty string also differ.
            if (first.PortDescription != second.PortDescription) return false;
            if (first.FeatureKeyMapGUID != second.FeatureKeyMapGUID) return false;
            // PendingScripts, the byte[] column, has no check in this method, so two rows that
            // differ only there still match.
            if (first.TroubleRestorationPriority != second.TroubleRestorationPriority) return false;
            if (first.IPAddress != second.IPAddress) return false;
            if (first.MACAddress != second.MACAddress) return false;
            // Set_Misc_1 to Set_Misc_20 are checked in order. All are strings, so a null in one
            // row against "" in the other ends the match.
            if (first.SetMisc1 != second.SetMisc1) return false;
            if (first.SetMisc2 != second.SetMisc2) return false;
            if (first.SetMisc3 != second.SetMisc3) return false;
            if (first.SetMisc4 != second.SetMisc4) return false;
            if (first.SetMisc5 != second.SetMisc5) return false;
            if (first.SetMisc6 != second.SetMisc6) return false;
            if (first.SetMisc7 != second.SetMisc7) return false;
            if (first.SetMisc8 != second.SetMisc8) return false;
            if (first.SetMisc9 != second.SetMisc9) return false;
            if (first.SetMisc10 != second.SetMisc10) return false;
            if (first.SetMisc11 != second.SetMisc11) return false;
            if (first.SetMisc12 != second.SetMisc12) return false;
            if (first.SetMisc13 != second.SetMisc13) return false;
            if (first.SetMisc14 != second.SetMisc14) return false;
            if (first.SetMisc15 != second.SetMisc15) return false;
            if (first.SetMisc16 != second.SetMisc16) return false;
            if (first.SetMisc17 != second.SetMisc17) return false;
            if (first.SetMisc18 != second.SetMisc18) return false;
            if (first.SetMisc19 != second.SetMisc19) return false;
            if (first.SetMisc20 != second.SetMisc20) return false;
            if (first.SetNameInSwitch != second.SetNameInSwitch) return false;
            // HybridDigital is bool?: null, true and false are three distinct values here, so null
            // does not equal false.
            if (first.HybridDigital != second.HybridDigital) return false;
            if (first.PrimaryNumberButton != second.PrimaryNumberButton) return false;
            if (first.CoveragePath1 != second.CoveragePath1) return false;
            if (first.CoveragePath2 != second.CoveragePath2) return false;
            if (first.EmergencyResponseLocationGUID != second.EmergencyResponseLocationGUID) return false;
               
            return true;
        }
    }
}
