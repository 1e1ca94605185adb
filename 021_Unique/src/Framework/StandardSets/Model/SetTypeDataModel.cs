using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Newtonsoft.Json;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using SetDeviceTable = Unique.DTO.Table.StandardSetDevice;
using SetTypeBySwitchTable = Unique.DTO.Table.SetTypeBySwitchType;
using SetTypeButtonTable = Unique.DTO.Table.SetTypeButton;
using SetTypeTable = Unique.DTO.Table.SetType;
using VirtualButtonTable = Unique.DTO.Table.SetTypeVirtualButton;

namespace Unique.Framework.StandardDirectory.Model
{
    /// <summary>
    /// The set type of a standard set with the buttons it offers on the set's switch type: one
    /// button per virtual button of the set type on that switch type, and one per physical button
    /// that has no virtual button. The server builds it (action StandardSetDevice.SELECT.LoadSetTypeData,
    /// the set's row in "DTOSingle") and sends it as JSON under "SetTypeData".
    /// </summary>
    [Serializable]
    public class SetTypeDataModel
    {
        public const string JsonKey = "SetTypeData";

        public SetTypeTable.DTOBasic SetTypeDTO { get; set; }
        public List<ButtonDataModel> ButtonList { get; set; } = new List<ButtonDataModel>();

        /// <summary>
        /// The set type held by the model state; null when it holds none.
        /// </summary>
        public static SetTypeDataModel FromModelState(ModelState modelState)
        {
            string json = StringManip.ObjectToString(modelState?.HashTable[JsonKey]);
            if (string.IsNullOrEmpty(json)) return null;
            return JsonConvert.DeserializeObject<SetTypeDataModel>(json);
        }

        /// <summary>
        /// Server side: reads the set type of the set the model state names and its buttons on the
        /// set's switch type, ordered by virtual then physical button number, and puts them in the
        /// model state.
        /// </summary>
        public static void Load(ModelState modelState)
        {
            SetDeviceTable.DTOBasic setDTO = StandardSetModel.GetSetDTO(modelState);
            if (setDTO == null || setDTO.SetTypeGUID == Guid.Empty)
            {
                throw new ApplicationException("The standard set has no set type.  Please select a set type.");
            }
            byte switchType = (byte)SwitchModel.GetSwitchType(modelState, true);

            SetTypeDataModel model = new SetTypeDataModel();
            model.SetTypeDTO = CommonQuery<SetTypeTable.DTOBasic>.TrySingle(setDTO.SetTypeGUID);
            if (model.SetTypeDTO == null)
            {
                throw new ApplicationException("The set type of the standard set was not found.");
            }

            List<SetTypeButtonTable.DTOBasic> physicalButtons = CommonQuery<SetTypeButtonTable.DTOBasic>.List(setDTO.SetTypeGUID, SetTypeButtonTable.SchemaDef.FdSetTypeGUID);
            SetTypeBySwitchTable.DTOBasic bySwitchType = CommonQuery<SetTypeBySwitchTable.DTOBasic>.List(setDTO.SetTypeGUID, SetTypeBySwitchTable.SchemaDef.FdSetTypeGUID)
                .FirstOrDefault(o => o.SwitchType == switchType);
            List<VirtualButtonTable.DTOBasic> virtualButtons = new List<VirtualButtonTable.DTOBasic>();
            if (bySwitchType != null)
            {
                virtualButtons = CommonQuery<VirtualButtonTable.DTOBasic>.List(bySwitchType.GUID, VirtualButtonTable.SchemaDef.FdSetTypeBySwitchTypeGUID);
            }

            foreach (SetTypeButtonTable.DTOBasic physical in physicalButtons)
            {
                List<VirtualButtonTable.DTOBasic> onButton = virtualButtons.Where(o => o.SetTypeButtonGUID == physical.GUID).ToList();
                if (onButton.Count == 0)
                {
                    model.ButtonList.Add(new ButtonDataModel { SetTypeButtonDTO = physical });
                }
                foreach (VirtualButtonTable.DTOBasic virtualButton in onButton)
                {
                    model.ButtonList.Add(new ButtonDataModel { SetTypeButtonDTO = physical, VirtualButtonDTO = virtualButton });
                }
            }
            model.ButtonList = model.ButtonList
                .OrderBy(o => o.VirtualButtonDTO?.VirtualButtonNumber ?? short.MaxValue)
                .ThenBy(o => o.SetTypeButtonDTO.PhysicalButtonNumber)
                .ThenBy(o => o.ButtonType)
                .ToList();

            modelState.HashTable[JsonKey] = JsonConvert.SerializeObject(model);
        }
    }
}
