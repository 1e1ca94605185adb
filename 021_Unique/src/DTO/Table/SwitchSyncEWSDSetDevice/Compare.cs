/*
 * Decides whether two SwitchSync_EWSD_SetDevice rows are equal by checking all 27 column
 * properties of DTOBasic one by one and returning false at the first one that differs. A property
 * added to DTOBasic is ignored here until a matching line is added.
 */
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.SwitchSyncEWSDSetDevice
{
    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, since the first check reads their properties. Strings
        /// compare by exact, case-sensitive content, so null and "" differ. Nullable values match
        /// when both are null, and null never matches a value.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            // For example, DataSame null on one row and false on the other makes this return
            // false.
            if (first.DataSame != second.DataSame) return false;
            if (first.PortName != second.PortName) return false;
            if (first.SetCategory != second.SetCategory) return false;
            if (first.DirectoryNumber != second.DirectoryNumber) return false;
            if (first.SetTypeGUID != second.SetTypeGUID) return false;
            if (first.SetMainGUID != second.SetMainGUID) return false;
            if (first.SetNameInSwitch != second.SetNameInSwitch) return false;
            // For example, ButtonNumber 3 against 3 passes, while 3 against null stops the check
            // and returns false.
            if (first.ButtonNumber != second.ButtonNumber) return false;
            if (first.CallAppearanceNumber != second.CallAppearanceNumber) return false;
            if (first.ManufacturerFeatureName != second.ManufacturerFeatureName) return false;
            if (first.LineClassCodeGUID != second.LineClassCodeGUID) return false;
            if (first.LCCAccessGUID != second.LCCAccessGUID) return false;
            if (first.LCCRestrictionGUID != second.LCCRestrictionGUID) return false;
            if (first.DataLineClassCodeGUID != second.DataLineClassCodeGUID) return false;
            if (first.DataLCCAccessGUID != second.DataLCCAccessGUID) return false;
            if (first.DataLCCRestrictionGUID != second.DataLCCRestrictionGUID) return false;
            if (first.FKMName != second.FKMName) return false;
            if (first.CallPickupGroup != second.CallPickupGroup) return false;
            if (first.IntercomGroup != second.IntercomGroup) return false;
            if (first.CXGRP != second.CXGRP) return false;
            if (first.RAX != second.RAX) return false;
            if (first.RingType != second.RingType) return false;
            if (first.SetManufacturer != second.SetManufacturer) return false;
            if (first.Status != second.Status) return false;
            // Notes is compared exactly, so a trailing space alone makes two rows differ.
            if (first.Notes != second.Notes) return false;
            return true;
        }


    }
}
