using System;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// The Cisco phone an association set makes of a TDM set: the CiscoPhone row (the Main_ group).
    /// </summary>
    [Serializable]
    public class CiscoAssociatedList : AssociatedListBase
    {
        public Unique.DTO.Table.CiscoPhone.DTOBasic CiscoPhone { get; set; } = new Unique.DTO.Table.CiscoPhone.DTOBasic();
    }
}
