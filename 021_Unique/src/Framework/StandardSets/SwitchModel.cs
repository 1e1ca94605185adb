using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.StandardDirectory.Model;
using Unique.Utilities;
using SetDeviceTable = Unique.DTO.Table.StandardSetDevice;
using SwitchTable = Unique.DTO.Table.Switch;

namespace Unique.Framework.StandardDirectory
{
    /// <summary>
    /// The switch a standard set request is about. It travels in the model state under "Switch";
    /// the server loads it from the set's SwitchGUID when the request lacks it and leaves it there,
    /// so the answer brings it back to the client.
    /// </summary>
    public static class SwitchModel
    {
        public const string SwitchKey = "Switch";

        /// <summary>
        /// The switch held by the model state. When it holds none and loadIfMissing is set, the
        /// switch of the set (setDTO, else the set the model state names) is read and stored in it.
        /// Null when there is no switch to be had.
        /// </summary>
        public static SwitchTable.DTOBasic GetSwitchDTO(ModelState modelState, bool loadIfMissing, SetDeviceTable.DTOBasic setDTO = null)
        {
            if (modelState == null) return null;
            SwitchTable.DTOBasic switchDTO = modelState.HashTable[SwitchKey] as SwitchTable.DTOBasic;
            if (switchDTO != null || !loadIfMissing) return switchDTO;

            if (setDTO == null) setDTO = StandardSetModel.GetSetDTO(modelState);
            if (setDTO == null || setDTO.SwitchGUID == Guid.Empty) return null;

            switchDTO = CommonQuery<SwitchTable.DTOBasic>.TrySingle(setDTO.SwitchGUID);
            if (switchDTO != null) modelState.HashTable[SwitchKey] = switchDTO;
            return switchDTO;
        }

        /// <summary>
        /// The type of the switch (see GetSwitchDTO); throws when no switch is to be had.
        /// </summary>
        public static SwitchTable.SwitchType GetSwitchType(ModelState modelState, bool loadIfMissing)
        {
            SwitchTable.DTOBasic switchDTO = GetSwitchDTO(modelState, loadIfMissing);
            if (switchDTO == null)
            {
                throw new ApplicationException("The switch of the standard set is not known.  Please select a switch.");
            }
            return (SwitchTable.SwitchType)switchDTO.SwitchType;
        }
    }
}
