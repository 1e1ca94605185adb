using System;
using System.Collections.Generic;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.Model.Display;
using Unique.Utilities;
using SettingDTO = Unique.DTO.Table.UserSettings.DTOBasic;
using SettingSchema = Unique.DTO.Table.UserSettings.SchemaDef;

namespace Unique.Framework.User
{
    /// <summary>
    /// Saves settings rows of one user in the UserSettings table: a setting is found by the user
    /// and its name, updated when stored, inserted otherwise.
    /// </summary>
    public class UserSettingsUpdateManager
    {
        private readonly Guid m_userGuid;

        public UserSettingsUpdateManager(Guid userGuid)
        {
            m_userGuid = userGuid;
        }

        /// <summary>
        /// Stores the value the model state holds under the setting's name (as text) in the user's
        /// setting of that name, with the given category and description.
        /// </summary>
        public void Update(ModelState p_modelState, string p_settingName, string p_category, string p_description)
        {
            object value = p_modelState.HashTable[p_settingName];
            SettingDTO row = FindSetting(m_userGuid, p_settingName);
            bool isNew = row == null;
            if (isNew)
            {
                row = new SettingDTO { GUID = Guid.NewGuid(), UserGUID = m_userGuid, SettingName = p_settingName };
            }
            row.SettingValue = value == null ? null : value.ToString();
            row.Category = p_category;
            row.Description = p_description;
            Save(row, isNew);
        }

        /// <summary>
        /// Saves the settings row under "DTOSingle" as a setting of the given user (the signed-in
        /// user; the row's own UserGUID is replaced): updated when a row with its GUID is stored,
        /// inserted otherwise.
        /// </summary>
        public static void UpdateFromModel(ModelState p_modelState, Guid userGuid)
        {
            SettingDTO row = (SettingDTO)p_modelState.HashTable["DTOSingle"];
            row.UserGUID = userGuid;
            if (row.GUID == Guid.Empty) row.GUID = Guid.NewGuid();
            List<SettingDTO> stored = CairsSqlServerDB.Record<SettingDTO>.FetchSimple("WHERE " + SettingSchema.FdGUID + " = @0", row.GUID);
            Save(row, stored.Count == 0);
        }

        private static SettingDTO FindSetting(Guid userGuid, string settingName)
        {
            List<SettingDTO> rows = CairsSqlServerDB.Record<SettingDTO>.FetchSimple(
                "WHERE " + SettingSchema.FdUserGUID + " = @0 AND " + SettingSchema.FdSettingName + " = @1", userGuid, settingName);
            return rows.Count == 0 ? null : rows[0];
        }

        private static void Save(SettingDTO row, bool isNew)
        {
            if (isNew)
            {
                using (var insert = new StandardInsert<SettingDTO>())
                {
                    insert.Insert(row);
                }
            }
            else
            {
                using (var update = new StandardUpdate<SettingDTO>())
                {
                    update.Update(row);
                }
            }
        }
    }
}
