using System;
using System.Collections.Generic;
using Unique.Framework.Security.Model;
using Unique.Framework.TdmToVoip;
using Unique.Lib.Model.Display;
using Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion;
using Unique.Utilities;

namespace Unique.Framework.TdmToVoipDAO
{
    public static partial class LoadActions
    {
        /// <summary>
        /// The TdmToVoipConversion actions the data layer hands over (the DAO classes rewrite their
        /// own keys to these). Any other key throws.
        /// </summary>
        public static void TdmToVoipAction(ModelState ms, UserPrivileges p_coreUser)
        {
            switch (ms.ActionKey)
            {
                case Unique.CAIRS.Common.Actions.TdmToVoipConversion.GetAssociationItemsBySwitchGuid:
                    ms.HashTable["DTOList"] = GetAssociationItemsBySwitchGuid(GuidHelper.ObjectToGuid(ms.HashTable["GUID"]));
                    break;
                case Unique.CAIRS.Common.Actions.TdmToVoipConversion.GetAssociatedCiscoData:
                    ms.HashTable["DTOList"] = CiscoBuildActions.DoTdmToVoipAssociationsForCisco(ref ms);
                    break;
                case Unique.CAIRS.Common.Actions.TdmToVoipConversion.InsertAssociatedDataIntoCiscoSet:
                    ms.HashTable["SwitchSummaryItems"] = CiscoBuildActions.DoInsertAssociatedDataIntoSet(ref ms);
                    break;
                case Unique.CAIRS.Common.Actions.TdmToVoipConversion.GetAssociatedAs5300Data:
                    ms.HashTable["DTOList"] = As5300BuildActions.DoTdmToVoipAssociationsForAs5300(ref ms);
                    break;
                case Unique.CAIRS.Common.Actions.TdmToVoipConversion.InsertAssociatedDataIntoAs5300Set:
                    ms.HashTable["SwitchSummaryItems"] = As5300BuildActions.DoInsertAssociatedDataIntoSet(ref ms);
                    break;
                default:
                    throw new Exception("Unhandled action in TDM to Voip: " + ms.ActionKey);
            }
        }

        /// <summary>
        /// The items of the association set linked to the switch (Switch.Linked_Association_Set),
        /// which a new VoIP set on that switch is filled from; null when the switch has none.
        /// </summary>
        private static List<TDMToVoipAssociationItem> GetAssociationItemsBySwitchGuid(Guid switchGuid)
        {
            var voipSwitch = Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<Unique.DTO.Table.Switch.DTOBasic>.TrySingle(switchGuid);
            if (voipSwitch == null || !voipSwitch.LinkedAssociationSet.HasValue || voipSwitch.LinkedAssociationSet.Value == Guid.Empty)
                return null;
            return TdmToVoipBase.LoadItemsByAssociationSet(voipSwitch.LinkedAssociationSet.Value);
        }
    }
}
