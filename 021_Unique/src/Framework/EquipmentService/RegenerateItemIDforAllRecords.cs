using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.AutoNumber.Data;
using Unique.Framework.AutoNumber.Model;
using Unique.Lib.Model.Display;
using ItemDTO = Unique.DTO.Table.EquipmentServiceItem.DTOBasic;
using ItemDef = Unique.DTO.Table.EquipmentServiceItem.SchemaDef;
using MainDTO = Unique.DTO.Table.EquipmentServiceMain.DTOBasic;

namespace Unique.Framework.EquipmentService
{
    /// <summary>
    /// Gives every equipment/service item a new item ID (Equipment_or_Service_ID) from the
    /// Equipment_Service_ID auto-number setting, built as a new item's is (018 EquipmentServiceItem.DoInsert):
    /// from the item's GUID, its main record's name, its property identifier and serial number.
    /// Run by the database upgrade (013 UpdateEquipmentServiceItemID) and by the user's
    /// "EquipmentServiceItem.UPDATE.RegenerateItemID" action.
    /// </summary>
    public static class RegenerateItemIDforAllRecords
    {
        /// <param name="bypassRandomValue">Leave the random parts of the mask out of the IDs (ParseArgs.BypassRandomValue).</param>
        /// <returns>The number of items given a new ID.</returns>
        public static int RunConversion(bool bypassRandomValue)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                List<ItemDTO> items = db.Fetch<ItemDTO>();
                Dictionary<Guid, MainDTO> mains = db.Fetch<MainDTO>().ToDictionary(main => main.GUID);

                foreach (ItemDTO item in items)
                {
                    MainDTO main;
                    mains.TryGetValue(item.EquipmentServiceMainGUID, out main);

                    var args = new ParseArgs(Unique.DTO.Table.AutoNumberSchema.Component.Equipment_Service_ID)
                    {
                        EquipItemGUID = item.GUID,
                        EquipmentServiceName = main?.EquipmentorServiceName ?? string.Empty,
                        EquipmentPropertyIdentifier = item.PropertyIdentifier ?? string.Empty,
                        EquipmentSerialNumber = item.SerialNumber ?? string.Empty,
                        BypassRandomValue = bypassRandomValue
                    };
                    string itemID = StandardActions.GenerateNumber(args);

                    db.Execute("UPDATE " + ItemDef.TableOrViewName + " SET " + ItemDef.FdEquipmentorServiceID + " = @0 WHERE " + ItemDef.FdGUID + " = @1",
                        itemID, item.GUID);
                }
                return items.Count;
            }
        }
    }
}
