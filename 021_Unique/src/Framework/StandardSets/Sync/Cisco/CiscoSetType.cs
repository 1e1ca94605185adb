/*
 * Supplies the Cisco-specific values that SetTypeManagerBase reads: the default template name, the
 * switch type as a string and as a byte, and a flag that turns on syncing of set templates. It has
 * no logic of its own.
 */
using Unique.CairsDBInterfaceSystem;
using Unique.CairsDBInterfaceSystem.DisplayTableHelpers;
using Unique.Cairs.Enum;
using Unique.Framework.FileVault;
using Unique.Framework.Generic;
using Unique.Framework.Generic.SwitchInterface;
using Unique.Framework.StandardSets.Sync.Switches;
using Unique.Framework.Switch.Common.Interfaces;
using Unique.Framework.Web;
using Unique.Lib.Main;
using Unique.Lib.Model.Base;
using Unique.Lib.Model.Display;
using Unique.Lib.Model.UtilityModels;
using Unique.Lib.Utility.ExtensionHelpers;
using Unique.SwitchAPI.Cisco;
using Unique.SwitchAPI.Cisco.DataTransfer;
using Unique.SwitchAPI.Foundation.Switch;
using Unique.SwitchAPI.Shared;

namespace Unique.Framework.StandardSets.Sync.Cisco
{
    public class CiscoSetType : SetTypeManagerBase
    {
        /// <summary>
        /// The internal constructor limits creation to this assembly; the switch is passed straight
        /// to the base class.
        /// </summary>
        internal CiscoSetType(SwitchInstanceBase mySwitch) : base(mySwitch) { }
        public override string DefaultTemplateName => "CUCMTemplate";
        public override string SwitchTypeString => "Cisco";
        public override byte SwitchTypeByte => 9;
        public override bool SyncSetTemplates => true;
    }
}
