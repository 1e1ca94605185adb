using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Unique.Utilities;

namespace Unique.Framework.User
{
    /// <summary>
    /// The user's favorite menus, in the order the favorites menu shows them. Kept as JSON in one
    /// UserSettings row of the user (FavoriteMenuModel.SettingName).
    /// </summary>
    [Serializable]
    public class FavoriteMenuModel
    {
        /// <summary>The Setting_Name of the UserSettings row that holds the favorites.</summary>
        public const string SettingName = "Menu Favorites";
        public const string SettingCategory = "Menu";

        public List<FavoriteMenuItem> List { get; set; }

        /// <summary>One favorite: the menu item's key and the caption it had when it was added.</summary>
        [Serializable]
        public class FavoriteMenuItem
        {
            public string Key { get; set; }
            public string Caption { get; set; }
        }
    }

    public partial class UserSettingsModel
    {
        private DTO.Table.UserSettings.DTOBasic FindSetting(string p_settingName)
        {
            return Settings.FirstOrDefault(s => string.Equals(s.SettingName, p_settingName, StringComparison.OrdinalIgnoreCase));
        }

        /// <summary>
        /// The favorites stored for the user; an empty list when none are stored yet.
        /// </summary>
        public FavoriteMenuModel GetMenuFavorites()
        {
            DTO.Table.UserSettings.DTOBasic row = FindSetting(FavoriteMenuModel.SettingName);
            FavoriteMenuModel model = null;
            if (row != null && !string.IsNullOrWhiteSpace(row.SettingValue))
                model = JsonConvert.DeserializeObject<FavoriteMenuModel>(row.SettingValue);
            if (model == null) model = new FavoriteMenuModel();
            if (model.List == null) model.List = new List<FavoriteMenuModel.FavoriteMenuItem>();
            return model;
        }

        /// <summary>
        /// Puts the favorites into the user's settings row (a new row when the user has none yet)
        /// and returns the request that saves that row on the server
        /// (UserSettings.UPDATE.SingleDTO, the row under "DTOSingle").
        /// </summary>
        public ModelState UpdateForSave(FavoriteMenuModel p_favorites)
        {
            DTO.Table.UserSettings.DTOBasic row = FindSetting(FavoriteMenuModel.SettingName);
            if (row == null)
            {
                row = new DTO.Table.UserSettings.DTOBasic
                {
                    GUID = Guid.NewGuid(),
                    UserGUID = UserGUID,
                    SettingName = FavoriteMenuModel.SettingName,
                    Category = FavoriteMenuModel.SettingCategory,
                    Description = "The user's favorite menus, in menu order"
                };
                Settings.Add(row);
            }
            row.SettingValue = JsonConvert.SerializeObject(p_favorites);

            ModelState state = new ModelState(CAIRS.Common.Actions.UserSettings.UpdateSingleDTO);
            state.HashTable["DTOSingle"] = row;
            return state;
        }
    }
}
