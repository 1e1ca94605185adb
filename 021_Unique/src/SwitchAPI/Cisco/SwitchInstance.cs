using Unique.Lib.Model.Display;
using Unique.SwitchAPI.Foundation.Switch;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// A Unified CM switch that a Cisco sync, list or analysis works on.
    /// </summary>
    public class SwitchInstance : SwitchInstanceBase
    {
        public override DTO.Table.Switch.SwitchType SwitchType
        {
            get { return DTO.Table.Switch.SwitchType.Unified_Communications_Manager; }
        }

        private AXLProxy _AXLProxy;

        /// <summary>
        /// The switch's AXL service.
        /// </summary>
        public AXLProxy AXLProxy
        {
            get { return _AXLProxy ?? (_AXLProxy = new AXLProxy(this)); }
        }

        /// <summary>
        /// The switch's "Sync changes only" setting (SwitchSettingsCisco.Sync_Only_Changes); false
        /// when the switch has no Cisco settings row.
        /// </summary>
        public bool SyncByChanges
        {
            get
            {
                SwitchSettingsCisco settings = CairsSqlServerDB.Record<SwitchSettingsCisco>.FirstOrDefault("WHERE SwitchGUID = @0", Guid);
                return settings != null && settings.Sync_Only_Changes;
            }
        }
    }
}
