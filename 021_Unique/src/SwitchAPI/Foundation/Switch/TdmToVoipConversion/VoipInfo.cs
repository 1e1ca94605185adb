using System;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// The VoIP side of a conversion: the switch the set goes to, the number it gets there, and the
    /// GUID of the phone record on that switch when the conversion updates an existing set
    /// (Guid.Empty for a new set).
    /// </summary>
    [Serializable]
    public class VoipInfo
    {
        public Guid SwitchGuid { get; set; }

        public string NewVoipNumber { get; set; }

        public Guid ExistingMainGuid { get; set; } = Guid.Empty;
    }
}
