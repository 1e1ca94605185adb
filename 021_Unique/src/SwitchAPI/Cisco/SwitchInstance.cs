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
    }
}
