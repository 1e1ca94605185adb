using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using DTOSwitch = Unique.DTO.Table.Switch.DTOBasic;
using ConnectionDTO = Unique.DTO.Table.SwitchConnection.DTOBasic;
using ConnectionSchema = Unique.DTO.Table.SwitchConnection.SchemaDef;
using ConnectionKeyDTO = Unique.DTO.Table.SwitchConnectionKeyDefinition.DTOBasic;

namespace Unique.SwitchAPI.Foundation.Switch
{
    /// <summary>
    /// Loads the switches of a type with their connections, by connection key.
    /// </summary>
    public static class SwitchDataManager<T> where T : SwitchInstanceBase, new()
    {
        public static List<T> DoGetSwitches(DTO.Table.Switch.SwitchType switchType, ModelState ms)
        {
            var search = new Unique.Utilities.Search.Group();
            search.AddItemToSearch(new Unique.Utilities.Search.Item(new DTO.Table.Switch.SchemaName().FnSwitchType(), "=", (byte)switchType, DbType.Byte));
            var keys = CommonQuery<ConnectionKeyDTO>.List(new Unique.Utilities.Search.Group()).ToDictionary(k => k.GUID, k => k.ConnectionKey);

            var switches = new List<T>();
            foreach (DTOSwitch dto in CommonQuery<DTOSwitch>.List(search).OrderBy(s => s.SwitchName))
            {
                var s = new T { Guid = dto.GUID, Name = dto.SwitchName };
                foreach (ConnectionDTO c in CommonQuery<ConnectionDTO>.List(dto.GUID, ConnectionSchema.FdSwitchGUID))
                {
                    string key;
                    if (keys.TryGetValue(c.ConnectionKeyGUID, out key) && !s.AllConnectionInfoDtos.ContainsKey(key))
                        s.AllConnectionInfoDtos[key] = c;
                }
                switches.Add(s);
            }
            return switches;
        }
    }
}
