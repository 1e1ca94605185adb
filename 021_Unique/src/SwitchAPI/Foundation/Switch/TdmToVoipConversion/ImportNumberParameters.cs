using System;
using System.Data;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// What the user chose in the "import existing sets" dialog of a TDM to VoIP conversion
    /// project: the numbers found by the set search (and the search text that found them), the
    /// TDM switch searched, the VoIP switch they convert to, the project to add them to, and
    /// whether facilities, accounting and equipment go along. Travels in the model state under
    /// "TdmToVoipData", so it is serializable.
    /// </summary>
    [Serializable]
    public class ImportNumberParameters
    {
        public DataTable Numbers { get; set; }
        public string SearchText { get; set; }
        public Unique.DTO.Table.Switch.DTOBasic TdmSwitchDto { get; set; }
        public Guid VoipSwitchGuid { get; set; }
        public Guid ProjectGuid { get; set; }
        public bool CopyFacilities { get; set; }
        public bool CopyAccounting { get; set; }
        public bool MoveEquipment { get; set; }
    }
}
