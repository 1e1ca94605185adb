/*
 * Decides whether two SwitchGlobalSetting records agree on all four columns, checking them in turn
 * and returning false at the first one that differs.
 */
namespace Unique.DTO.Table.SwitchGlobalSetting
{
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            // A null argument throws at this first property read.
            if (first.SettingGUID != second.SettingGUID)
                return false;

            if (first.SettingType != second.SettingType)
                return false;

            if (first.SwitchGUID != second.SwitchGUID)
                return false;

            // Strings compare by content, so two null InitialValue entries count as equal.
            if (first.InitialValue != second.InitialValue)
                return false;

            return true;
        }
    }
}
