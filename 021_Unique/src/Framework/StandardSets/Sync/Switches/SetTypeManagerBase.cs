using Unique.SwitchAPI.Foundation.Switch;

namespace Unique.Framework.StandardSets.Sync.Switches
{
    /// <summary>
    /// The set types of one switch in the standard-set sync. Each switch type derives from it and gives
    /// its type (as text and as the stored byte), the set template a new set type starts from, and
    /// whether its sync also syncs set templates.
    /// </summary>
    public abstract class SetTypeManagerBase
    {
        protected SetTypeManagerBase(SwitchInstanceBase mySwitch)
        {
            MySwitch = mySwitch;
        }

        /// <summary>
        /// The switch whose set types are managed.
        /// </summary>
        public SwitchInstanceBase MySwitch { get; }

        public abstract string DefaultTemplateName { get; }

        public abstract string SwitchTypeString { get; }

        public abstract byte SwitchTypeByte { get; }

        public abstract bool SyncSetTemplates { get; }
    }
}
