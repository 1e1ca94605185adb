using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Framework.StandardDirectory.Model;
using Unique.Utilities;
using ButtonTable = Unique.DTO.Table.StandardButton;
using DirectoryTable = Unique.DTO.Table.StandardDirectory;
using SwitchTable = Unique.DTO.Table.Switch;

namespace Unique.Framework.StandardDirectory.Data
{
    /// <summary>
    /// Server side, after a standard set is selected: its buttons (StandardButton rows, by number
    /// and type) with their features and the directory number of each go into the model state as
    /// JSON under ButtonDataModel.ListJsonKey, where the client's ButtonDataModel.FromModelState
    /// reads them.
    /// </summary>
    public static class StandardSetButtonLoader
    {
        public static void Load(ModelState modelState)
        {
            Guid setGUID = GuidHelper.ObjectToGuid(modelState.HashTable["GUID"]);
            if (setGUID == Guid.Empty) return;

            SwitchTable.DTOBasic switchDTO = SwitchModel.GetSwitchDTO(modelState, true);
            SwitchTable.SwitchType switchType = (switchDTO == null) ? SwitchTable.SwitchType.Unknown : (SwitchTable.SwitchType)switchDTO.SwitchType;

            List<ButtonDataModel> buttons = new List<ButtonDataModel>();
            List<ButtonTable.DTOBasic> rows = CommonQuery<ButtonTable.DTOBasic>.List(setGUID, ButtonTable.SchemaDef.FdStandardSetDeviceGUID);
            foreach (ButtonTable.DTOBasic row in rows.OrderBy(o => o.ButtonNumber ?? short.MaxValue).ThenBy(o => o.ButtonType))
            {
                ButtonDataModel button = new ButtonDataModel();
                button.DTO = row;
                button.FeatureSet = FeatureSetDataModel.Load(row.GUID, setGUID, switchType);
                if (row.StandardDirectoryGUID.HasValue)
                {
                    DirectoryTable.DTOBasic directory = CommonQuery<DirectoryTable.DTOBasic>.TrySingle(row.StandardDirectoryGUID.Value);
                    if (directory != null) button.Directory = new DirectoryDataModel { DTO = directory };
                }
                buttons.Add(button);
            }

            modelState.HashTable[ButtonDataModel.ListJsonKey] = JsonConvert.SerializeObject(buttons);
        }
    }
}
