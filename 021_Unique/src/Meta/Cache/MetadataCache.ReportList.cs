using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.Meta.Def;
using Unique.Meta.Report;
using Unique.Meta.SystemLibrary;
using Unique.Meta.Util;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.Meta.Cache
{
    /// <summary>
    /// The report lists of the cache: the reports (category Report) that hang under a parent (a
    /// menu, view, schema or external integration: a SystemMetadataAssociation row of the parent's
    /// category and key with the report as child), and the refresh of a saved report.
    /// </summary>
    public partial class MetadataCache
    {
        /// <summary>
        /// The reports under the parent that the user may use, each with the parent as its menu
        /// key and the parent's category as its report type. A report limited by profile is kept
        /// only for a user with one of its profiles (or a system administrator).
        /// </summary>
        public static List<FullReportConfig> LoadReportList(string parentMetadataKey, SystemMetadataCategory parentCategory, UserPrivileges coreUser)
        {
            List<string> reportKeys;
            HashSet<string> allowed = null;
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                reportKeys = db.Fetch<string>("SELECT a.ChildKey FROM SystemMetadataAssociation a INNER JOIN SystemMetadataMain m ON m.MetadataCategory = a.ChildCategory AND m.MetadataKey = a.ChildKey" +
                    " WHERE a.ParentCategory = @0 AND a.ParentKey = @1 AND a.ChildCategory = @2",
                    (byte)parentCategory, parentMetadataKey, (byte)SystemMetadataCategory.Report);
                List<string> limited = db.Fetch<string>("SELECT m.MetadataKey FROM SystemMetadataAssociation a INNER JOIN SystemMetadataMain m ON m.MetadataCategory = a.ChildCategory AND m.MetadataKey = a.ChildKey" +
                    " WHERE a.ParentCategory = @0 AND a.ParentKey = @1 AND a.ChildCategory = @2 AND m.IsLimitByProfile = @3",
                    (byte)parentCategory, parentMetadataKey, (byte)SystemMetadataCategory.Report, true);
                if (limited.Any() && coreUser != null && !coreUser.IsSystemAdministrator)
                {
                    HashSet<string> byProfile = LayoutLibrary.AllowedByProfile(db, SystemMetadataCategory.Report, coreUser);
                    allowed = new HashSet<string>(reportKeys.Where(key => !limited.Contains(key, StringComparer.OrdinalIgnoreCase) || byProfile.Contains(key)), StringComparer.OrdinalIgnoreCase);
                }
            }

            var result = new List<FullReportConfig>(reportKeys.Count);
            foreach (string key in reportKeys.Distinct(StringComparer.OrdinalIgnoreCase))
            {
                if (allowed != null && !allowed.Contains(key))
                    continue;
                FullReportConfig config = Instance.FetchReportConfigFromCache(key);
                if (config == null)
                    continue;
                result.Add(new FullReportConfig(config.Standard, config.Custom, parentMetadataKey, parentCategory));
            }
            return result;
        }

        /// <summary>
        /// Reads the storage's reports back from the database into the cache (after they were
        /// saved); a report no longer stored leaves the cache. Its menu key and report type are
        /// those of its first parent in the storage.
        /// </summary>
        public void UpdateReportInCache(MetaJSONStorage storage)
        {
            var links = storage?.AssociationList ?? new List<Unique.DTO.Table.SystemMetadataAssociation.DTOBasic>();
            foreach (MainDTOBasic item in (storage?.PrimaryList ?? new List<MainDTOBasic>()).Where(i => i.MetadataCategory == (byte)SystemMetadataCategory.Report))
            {
                MainDTOBasic row = MetaDB.LoadSingle(item.MetadataCategory, item.MetadataKey);
                if (row == null)
                {
                    FullReportConfig removed;
                    ReportCache.TryRemove(item.MetadataKey, out removed);
                    continue;
                }

                var parent = links.FirstOrDefault(l => l.ChildCategory == item.MetadataCategory && string.Equals(l.ChildKey, item.MetadataKey, StringComparison.OrdinalIgnoreCase));
                ReportCache[item.MetadataKey] = new FullReportConfig(Report.Report.DeserializeJSON(row.JSONStandard), CustomConfig.DeserializeJSON(row.JSONCustom),
                    parent?.ParentKey, parent != null ? (SystemMetadataCategory)parent.ParentCategory : (SystemMetadataCategory)row.MetadataCategory);
            }
        }
    }
}
