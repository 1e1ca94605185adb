/*
 * Builds one T for each switch record of the given type, in switch-name order, and files each
 * switch's SwitchConnection rows under the text of their connection key. The key texts are read
 * first, in one raw query, into a map from key GUID to text. Each switch's connection rows are
 * then listed and looked up in that map.
 */
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using DTOSwitch = Unique.DTO.Table.Switch.DTOBasic;
using ConnectionDTO = Unique.DTO.Table.SwitchConnection.DTOBasic;
using ConnectionSchema = Unique.DTO.Table.SwitchConnection.SchemaDef;
using ConnectionKeySchema = Unique.DTO.Table.SwitchConnectionKeyDefinition.SchemaDef;

namespace Unique.SwitchAPI.Foundation.Switch
{
    /// <summary>
    /// Loads the switches of a type with their connections, by connection key.
    /// </summary>
    public static class SwitchDataManager<T> where T : SwitchInstanceBase, new()
    {
        public static List<T> DoGetSwitches(DTO.Table.Switch.SwitchType switchType, ModelState ms)
        {
            // The filter compares the SwitchType column with the enum cast to a byte, matching
            // DbType.Byte.
            var search = new Unique.Utilities.Search.Group();
            search.AddItemToSearch(new Unique.Utilities.Search.Item(new DTO.Table.Switch.SchemaName().FnSwitchType(), "=", (byte)switchType, DbType.Byte));
            var keys = new Dictionary<System.Guid, string>();
            var daoManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(null);
            var cb = daoManager.CreateCommandBuilder();
            cb.AddRawSQLText("SELECT " + ConnectionKeySchema.FdGUID + ", " + ConnectionKeySchema.FdConnectionKey + " FROM [" + ConnectionKeySchema.TableOrViewName + "]");
            // The indexer assignment means a repeated GUID keeps its last text instead of
            // throwing.
            using (var cmd = cb.BuildDbCommand(true))
            using (var reader = daoManager.ExecutionManager.ExecuteReader(cmd))
            {
                while (reader.Read()) keys[reader.GetGuid(0)] = reader.GetString(1);
            }

            var switches = new List<T>();
            foreach (DTOSwitch dto in CommonQuery<DTOSwitch>.List(search).OrderBy(s => s.SwitchName))
            {
                // Only Guid and Name are set; the address and login fields stay empty until
                // Connect picks a login.
                var s = new T { Guid = dto.GUID, Name = dto.SwitchName };
                foreach (ConnectionDTO c in CommonQuery<ConnectionDTO>.List(dto.GUID, ConnectionSchema.FdSwitchGUID))
                {
                    string key;
                    // A row whose key GUID is not in the map is dropped. When two rows give the
                    // same key text, the first one listed is kept, and with the default
                    // case-insensitive dictionary "Standard" and "standard" count as the same key.
                    if (keys.TryGetValue(c.ConnectionKeyGUID, out key) && !s.AllConnectionInfoDtos.ContainsKey(key))
                        s.AllConnectionInfoDtos[key] = c;
                }
                switches.Add(s);
            }
            return switches;
        }
    }
}
