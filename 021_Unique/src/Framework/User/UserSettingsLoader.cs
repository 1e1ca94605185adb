using System;
using System.Collections.Generic;
using Unique.Lib.Model.Display;

namespace Unique.Framework.User
{
    /// <summary>
    /// The UserSettings rows of one user, as the server hands them to the client at sign-in.
    /// </summary>
    [Serializable]
    public partial class UserSettingsModel
    {
        public UserSettingsModel(Guid userGuid, List<DTO.Table.UserSettings.DTOBasic> settings)
        {
            UserGUID = userGuid;
            Settings = settings ?? new List<DTO.Table.UserSettings.DTOBasic>();
        }

        public Guid UserGUID { get; private set; }

        /// <summary>Every stored setting of the user, one row per setting name.</summary>
        public List<DTO.Table.UserSettings.DTOBasic> Settings { get; private set; }

        /// <summary>
        /// Puts the value of the named setting into the model state under the setting's name (the
        /// client's notify-settings window reads them back that way); an empty text when the user
        /// has no such setting stored yet.
        /// </summary>
        public void CopyToModelState(Unique.Utilities.ModelState p_modelState, string p_settingName)
        {
            DTO.Table.UserSettings.DTOBasic row = Settings.Find(r => string.Equals(r.SettingName, p_settingName, StringComparison.OrdinalIgnoreCase));
            p_modelState.HashTable[p_settingName] = row == null ? string.Empty : (row.SettingValue ?? string.Empty);
        }
    }

    /// <summary>
    /// Reads a user's settings from the UserSettings table.
    /// </summary>
    public static class UserSettingsLoader
    {
        /// <summary>All settings rows of the user, in every category.</summary>
        public static UserSettingsModel LoadAll(Guid userGuid)
        {
            List<DTO.Table.UserSettings.DTOBasic> rows = CairsSqlServerDB.Record<DTO.Table.UserSettings.DTOBasic>.FetchSimple(
                "WHERE " + DTO.Table.UserSettings.SchemaDef.FdUserGUID + " = @0", userGuid);
            return new UserSettingsModel(userGuid, rows);
        }

        /// <summary>The settings rows of the user in one category (e.g. "Email Setting").</summary>
        public static UserSettingsModel LoadCategory(Guid userGuid, string category)
        {
            List<DTO.Table.UserSettings.DTOBasic> rows = CairsSqlServerDB.Record<DTO.Table.UserSettings.DTOBasic>.FetchSimple(
                "WHERE " + DTO.Table.UserSettings.SchemaDef.FdUserGUID + " = @0 AND " + DTO.Table.UserSettings.SchemaDef.FdCategory + " = @1", userGuid, category);
            return new UserSettingsModel(userGuid, rows);
        }
    }
}
