using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using DTOAssociationMain = Unique.DTO.Table.TDMToVoipAssociationMain.DTOBasic;
using DTOSwitch = Unique.DTO.Table.Switch.DTOBasic;
using SwitchType = Unique.DTO.Table.Switch.SwitchType;

namespace Unique.Framework.TdmToVoipDAO
{
    /// <summary>
    /// Reads of the TDM to VoIP conversion.
    /// </summary>
    public static partial class LoadActions
    {
        /// <summary>
        /// Every association set, by name, and the switch type of each set's VoIP (to) switch, keyed
        /// by that switch's GUID, so a caller can offer only the sets of one TDM switch and one VoIP
        /// switch type.
        /// </summary>
        [Serializable]
        public class AssociationSetsAndSwitchTypes
        {
            public List<DTOAssociationMain> AssocMainList { get; set; } = new List<DTOAssociationMain>();

            public Dictionary<Guid, SwitchType> AssSetSwitchTypesDict { get; set; } = new Dictionary<Guid, SwitchType>();
        }

        public static AssociationSetsAndSwitchTypes GetAllAssociationSets()
        {
            var result = new AssociationSetsAndSwitchTypes();
            result.AssocMainList = CommonQuery<DTOAssociationMain>.List()
                .OrderBy(assoc => assoc.AssociationSet)
                .ToList();

            Dictionary<Guid, DTOSwitch> switches = CommonQuery<DTOSwitch>.List().ToDictionary(sw => sw.GUID);
            foreach (DTOAssociationMain assoc in result.AssocMainList)
            {
                DTOSwitch toSwitch;
                if (switches.TryGetValue(assoc.ToSwitchGuid, out toSwitch))
                    result.AssSetSwitchTypesDict[assoc.ToSwitchGuid] = (SwitchType)toSwitch.SwitchType;
            }
            return result;
        }
    }
}
