using System;
using System.Collections.Generic;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// The AS5300 phone an association set makes of a TDM set: the AS5300Phone row (the Main_
    /// group) and, per other field group of Schema.AS5300, field name to mapped value.
    /// </summary>
    [Serializable]
    public class As5300AssociatedList : AssociatedListBase
    {
        public Unique.DTO.Table.AS5300Phone.DTOBasic As5300Phone { get; set; } = new Unique.DTO.Table.AS5300Phone.DTOBasic();

        public Dictionary<string, object> Directory_Number { get; set; } = new Dictionary<string, object>();

        public Dictionary<string, object> Personal_Information { get; set; } = new Dictionary<string, object>();

        public Dictionary<string, object> Class_Of_Service { get; set; } = new Dictionary<string, object>();

        public Dictionary<string, object> Charge_Information { get; set; } = new Dictionary<string, object>();

        public Dictionary<string, object> Location { get; set; } = new Dictionary<string, object>();

        public Dictionary<string, object> Other_Information { get; set; } = new Dictionary<string, object>();

        public Dictionary<string, object> Service_Set { get; set; } = new Dictionary<string, object>();
    }
}
