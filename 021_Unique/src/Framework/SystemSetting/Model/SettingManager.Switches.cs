using System;
using System.Collections.Generic;
using System.Linq;
using Unique.DTO.Table.Switch;

namespace Unique.Framework.SystemSetting.Model
{
    /// <summary>
    /// Which parts of the menu the switches in use call for. The server sends the switches the user
    /// may see together with the settings (Maintenance.GetAllSystemSettings, "Switch"); each switch's
    /// Standard_Set_Preference says whether its sets are managed as standard sets, in the classic
    /// set screens, or both. "Automatic by switch type" uses standard sets for the VoIP switch types
    /// (Cisco Unified CM, AS5300, CALTETIX), which have no classic configured-set screens, and the
    /// classic screens for the others (as the client's switch form decides its groups).
    /// </summary>
    public partial class SettingManager
    {
        [NonSerialized]
        private List<DTOBasic> m_switches;

        /// <summary>The switches the user may see (empty when none were sent).</summary>
        public List<DTOBasic> Switches
        {
            get { return m_switches ?? (m_switches = new List<DTOBasic>()); }
            set { m_switches = value; }
        }

        private static bool IsVoipType(byte switchType)
        {
            switch ((SwitchType)switchType)
            {
                case SwitchType.Unified_Communications_Manager:
                case SwitchType.AS5300:
                case SwitchType.CALTETIX_3C:
                case SwitchType.CALTETIX_UM8700:
                    return true;
                default:
                    return false;
            }
        }

        private static StandardSetPreference PreferenceOf(DTOBasic p_switch)
        {
            return p_switch.StandardSetPreference.HasValue ? (StandardSetPreference)p_switch.StandardSetPreference.Value : StandardSetPreference.Automatic_by_Switch_Type;
        }

        private static bool UsesStandardSets(DTOBasic p_switch)
        {
            switch (PreferenceOf(p_switch))
            {
                case StandardSetPreference.Use_Standard_Sets:
                case StandardSetPreference.Both_Classic_and_Standard_Sets:
                    return true;
                case StandardSetPreference.Automatic_by_Switch_Type:
                    return IsVoipType(p_switch.SwitchType);
                default:
                    return false;
            }
        }

        private static bool UsesClassicUI(DTOBasic p_switch)
        {
            switch (PreferenceOf(p_switch))
            {
                case StandardSetPreference.Use_Classic_UI:
                case StandardSetPreference.Both_Classic_and_Standard_Sets:
                case StandardSetPreference.Use_Classic_with_Standard_Directory:
                    return true;
                case StandardSetPreference.Automatic_by_Switch_Type:
                    return !IsVoipType(p_switch.SwitchType);
                default:
                    return false;
            }
        }

        private static bool UsesStandardDirectory(DTOBasic p_switch)
        {
            return UsesStandardSets(p_switch) || PreferenceOf(p_switch) == StandardSetPreference.Use_Classic_with_Standard_Directory;
        }

        /// <summary>True when a switch of this type is in use.</summary>
        public bool ShowSwitchTypeMenu(SwitchType p_switchType)
        {
            return Switches.Any(s => s.SwitchType == (byte)p_switchType);
        }

        /// <summary>True when a switch of this type keeps its sets in the classic screens.</summary>
        public bool ShowClassicSwitchTypeMenu(SwitchType p_switchType)
        {
            return Switches.Any(s => s.SwitchType == (byte)p_switchType && UsesClassicUI(s));
        }

        /// <summary>True when a switch of this type manages its sets as standard sets.</summary>
        public bool ShowStandardSwitchTypeMenu(SwitchType p_switchType)
        {
            return Switches.Any(s => s.SwitchType == (byte)p_switchType && UsesStandardSets(s));
        }

        /// <summary>True when any switch manages its sets as standard sets.</summary>
        public bool ShowStandardSets
        {
            get { return Switches.Any(UsesStandardSets); }
        }

        /// <summary>True when any switch uses the standard directory (with standard sets or beside the classic screens).</summary>
        public bool ShowStandardDirectory
        {
            get { return Switches.Any(UsesStandardDirectory); }
        }

        /// <summary>True when a TDM (non-VoIP) switch is in use: the classic set management applies to it.</summary>
        public bool ShowTDMSwitchMenu
        {
            get { return Switches.Any(s => !IsVoipType(s.SwitchType)); }
        }
    }
}
