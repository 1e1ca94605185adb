using System;
using System.Collections.Generic;
using Unique.Lib.Model.Display;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// The association set a conversion runs with: its items (TDMToVoipAssociationItems rows), each
    /// naming a VoIP field (To_Switch_Field_Group / To_Switch_Field) and where its value comes from
    /// (a TDM field, a translation table or a default), and the spreadsheet lookup items
    /// (TDMToVoipLookupItems rows of the lookup table linked to the set), which give per-number
    /// values such as the MAC address. SpreadsheetLookupItems is null when the set has no lookup
    /// table or when only the items were loaded.
    /// </summary>
    [Serializable]
    public class AssociationSet
    {
        public List<TDMToVoipAssociationItem> AssociationItems { get; set; } = new List<TDMToVoipAssociationItem>();

        public List<TDMToVoipLookupItem> SpreadsheetLookupItems { get; set; }
    }
}
