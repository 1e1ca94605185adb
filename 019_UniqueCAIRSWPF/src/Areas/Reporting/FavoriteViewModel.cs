using System;
using System.Collections.Generic;
using Unique.Framework.Storage;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// The favorite reports and views a user keeps for one menu (Key), in the order the user gave
    /// them. Like the navigation panel's own settings (NavSettingsViewModel), the lists are kept in the
    /// user's local settings folder: one JSON file holds the lists of every menu, by key.
    /// </summary>
    public class FavoriteViewModel
    {
        private const string mc_FileName = "UserReportFavorites.json";

        /// <summary>One favorite: the key and caption of a report (IsReport) or of a menu view.</summary>
        public class FavoriteViewItem
        {
            public string Key { get; set; }

            public string Caption { get; set; }

            public bool IsReport { get; set; }
        }

        public FavoriteViewModel()
        {
            List = new List<FavoriteViewItem>();
        }

        public FavoriteViewModel(string p_key) : this()
        {
            Key = p_key;
        }

        /// <summary>The key of the menu (with its favorite prefix) the list belongs to.</summary>
        public string Key { get; set; }

        public List<FavoriteViewItem> List { get; set; }

        /// <summary>
        /// The stored list of the key, or null when the user never stored one for it.
        /// </summary>
        public static FavoriteViewModel Load(string p_key)
        {
            if (p_key == null) return null;
            FavoriteViewModel stored;
            if (!LoadAll().TryGetValue(p_key, out stored)) return null;
            if (stored == null) return null;
            stored.Key = p_key;
            if (stored.List == null) stored.List = new List<FavoriteViewItem>();
            return stored;
        }

        /// <summary>
        /// Stores this list under its key, beside the lists of the other menus. Returns False when
        /// the file could not be written.
        /// </summary>
        public bool Save()
        {
            if (Key == null) return false;
            Dictionary<string, FavoriteViewModel> all = LoadAll();
            all[Key] = this;
            return LocalJsonStorage.TrySaveObject(mc_FileName, all);
        }

        private static Dictionary<string, FavoriteViewModel> LoadAll()
        {
            return LocalJsonStorage.GetObjectOrDefault<Dictionary<string, FavoriteViewModel>>(mc_FileName);
        }
    }
}
