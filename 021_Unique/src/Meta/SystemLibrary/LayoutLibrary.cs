using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.Meta.Def;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.Meta.SystemLibrary
{
    /// <summary>
    /// Reads the stored record layouts (category RecordLayout) and the custom UI templates they are
    /// built from (category CustomUILayout). A layout belongs to a table through a
    /// SystemMetadataAssociation row whose parent key is the table's schema key and whose child is
    /// the layout. A user's own copy of a layout (MetadataByUser, same category and key) stands in
    /// place of the shared one.
    /// </summary>
    public static class LayoutLibrary
    {
        private const string MainColumns = "m.MetadataCategory, m.MetadataKey, m.Caption, m.JSONStandard, m.JSONCustom, m.IsLimitByProfile";

        /// <summary>
        /// The record layouts of the table that the user may use, by caption: the shared ones and
        /// the user's own copies. A layout limited by profile is kept only for a user with one of
        /// its profiles (or a system administrator). With no user, the shared items, unfiltered.
        /// </summary>
        public static List<MainDTOBasic> LoadLayoutMetadataList(string primaryTable, UserPrivileges coreUser)
        {
            return LoadTableItems(SystemMetadataCategory.RecordLayout, primaryTable, coreUser);
        }

        /// <summary>Every custom UI template, by caption.</summary>
        public static List<MainDTOBasic> LoadCustomUITemplateDTOList()
        {
            return Util.MetaDB.LoadByCategory(SystemMetadataCategory.CustomUILayout).OrderBy(item => item.Caption).ToList();
        }

        /// <summary>
        /// The items of the category that are tied to the table (as children of its key), with the
        /// user's own copies in place of the shared ones, less those the user's profiles don't
        /// allow; by caption.
        /// </summary>
        internal static List<MainDTOBasic> LoadTableItems(SystemMetadataCategory category, string primaryTable, UserPrivileges coreUser)
        {
            const string join = " INNER JOIN SystemMetadataAssociation a ON a.ChildCategory = m.MetadataCategory AND a.ChildKey = m.MetadataKey";
            var items = new Dictionary<string, MainDTOBasic>(StringComparer.OrdinalIgnoreCase);
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                foreach (MainDTOBasic item in db.Fetch<MainDTOBasic>("SELECT DISTINCT " + MainColumns + " FROM SystemMetadataMain m" + join +
                    " WHERE m.MetadataCategory = @0 AND a.ParentKey = @1", (byte)category, primaryTable))
                {
                    items[item.MetadataKey] = item;
                }

                if (coreUser != null)
                {
                    foreach (MainDTOBasic item in db.Fetch<MainDTOBasic>("SELECT DISTINCT " + MainColumns + " FROM MetadataByUser m" + join +
                        " WHERE m.MetadataCategory = @0 AND a.ParentKey = @1 AND m.UserGUID = @2", (byte)category, primaryTable, coreUser.UserGUID))
                    {
                        items[item.MetadataKey] = item;
                    }
                }

                List<MainDTOBasic> result = items.Values.ToList();
                if (coreUser != null && !coreUser.IsSystemAdministrator && result.Any(item => item.IsLimitByProfile))
                {
                    HashSet<string> allowed = AllowedByProfile(db, category, coreUser);
                    result = result.Where(item => !item.IsLimitByProfile || allowed.Contains(item.MetadataKey)).ToList();
                }
                return result.OrderBy(item => item.Caption).ToList();
            }
        }

        /// <summary>
        /// The keys of the category's items that one of the user's profiles is tied to (a
        /// SystemMetadataAssociation row of parent category ProfileLimitAssoc, parent key the
        /// profile's GUID).
        /// </summary>
        internal static HashSet<string> AllowedByProfile(CairsSqlServerDB db, SystemMetadataCategory category, UserPrivileges coreUser)
        {
            var allowed = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            foreach (ProfilePrivileges profile in coreUser.ProfileAssoc)
            {
                foreach (string key in db.Fetch<string>("SELECT ChildKey FROM SystemMetadataAssociation WHERE ParentCategory = @0 AND ParentKey = @1 AND ChildCategory = @2",
                    (byte)SystemMetadataCategory.ProfileLimitAssoc, profile.ProfileGUID.ToString(), (byte)category))
                {
                    allowed.Add(key);
                }
            }
            return allowed;
        }
    }
}
