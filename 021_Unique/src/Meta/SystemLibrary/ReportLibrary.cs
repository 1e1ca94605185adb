using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Framework.Security.Model;
using Unique.Lib.Model.Display;
using Unique.Meta.Cache;
using Unique.Meta.Def;
using Unique.Meta.Report;
using Unique.Meta.Util;
using Unique.DTO.Table.RequirednessProfile;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.Meta.SystemLibrary
{
    /// <summary>
    /// Reads and writes the stored report metadata and the field settings that reports use.
    /// </summary>
    public static class ReportLibrary
    {
        /// <summary>
        /// The profiles whose requiredness can be set, by name: with enabled 1 the profiles in use,
        /// with 0 the disabled ones.
        /// </summary>
        public static List<RequirednessProfile> QueryRequirednessProfiles(int enabled)
        {
            var sql = Sql.Builder.Append("WHERE Disabled = @0", enabled == 0).Append("ORDER BY Profile_Name");
            return DatabaseCalls.GenericFetch<RequirednessProfile>(sql, false);
        }

        /// <summary>
        /// Stores the caption of a new custom field of the table (a FieldCustomization row).
        /// </summary>
        public static void InsertNewFieldCustomization(string tableName, string fieldName, string customFieldName)
        {
            var insert = Sql.Builder.Append("INSERT INTO FieldCustomization (GUID, Original_Field_Name, Table_Name, Custom_Field_Name) VALUES (@0, @1, @2, @3)",
                Guid.NewGuid(), fieldName, tableName, customFieldName);
            DatabaseCalls.ExecuteSimpleQuery(insert);
        }

        /// <summary>
        /// A new key for a report named name: the letters and digits of the name and a new GUID,
        /// so two reports of the same name keep apart.
        /// </summary>
        public static string CreateReportKey(string reportName)
        {
            var name = Builder.CleanKey(reportName ?? string.Empty);
            if (name.Length > 50) name = name.Substring(0, 50);
            return "Report_" + name + "_" + Guid.NewGuid().ToString("N");
        }

        /// <summary>
        /// The report as it travels in a file: its SystemMetadataMain row (JSONStandard the
        /// report, JSONCustom its custom settings) and the association row to its parent (menu,
        /// schema or integration) first, then the associations to add.
        /// </summary>
        public static MetaJSONStorage ConvertFullReportToStorage(FullReportConfig report)
        {
            var storage = MetaJSONStorage.NewInit();
            AddToStorage(report, storage);
            return storage;
        }

        /// <summary>
        /// Adds the report, as ConvertFullReportToStorage writes it, to a storage that holds other
        /// metadata already (a record layout's export carries the reports of its panes).
        /// </summary>
        public static void AddToStorage(FullReportConfig report, MetaJSONStorage storage)
        {
            var row = storage.AddItem(report.Standard);
            if (row != null && report.Custom != null)
            {
                row.JSONCustom = Builder.SerializeObject(report.Custom);
            }

            var parentAssoc = storage.NewAssocDTO(true);
            parentAssoc.ParentCategory = (byte)report.ReportType;
            parentAssoc.ParentKey = report.MenuKey;
            parentAssoc.ChildCategory = report.Standard.Category;
            parentAssoc.ChildKey = report.Standard.Key;

            if (report.AddAssocList != null)
            {
                storage.AssociationList.AddRange(report.AddAssocList);
            }
        }
            /// <summary>
        /// Writes the report (a new one gets a key made from its caption) with its custom part, when
        /// it has one, and its links: the link to its parent and AddAssocList replace its stored
        /// links of those parent categories, RemoveAssocList rows are deleted. The cache is updated
        /// and the report is returned as stored. (018 GlobalCustomReport's insert writes a report the
        /// same way.)
        /// </summary>
        public static FullReportConfig SaveReport(FullReportConfig report, UserPrivileges userPrivs)
        {
            if (string.IsNullOrEmpty(report.Standard.Key))
            {
                report.Standard.Key = CreateReportKey(report.Standard.Caption);
            }

            var storage = ConvertFullReportToStorage(report);
            MetaDB.MergeSingleWithAssociation(storage, report.Custom != null, SystemMetadataCategory.Report);

            if (report.RemoveAssocList != null && report.RemoveAssocList.Any())
            {
                using (var db = new CairsSqlServerDB())
                {
                    foreach (var link in report.RemoveAssocList)
                    {
                        db.Execute("DELETE FROM SystemMetadataAssociation WHERE ParentCategory = @0 AND ParentKey = @1 AND ChildCategory = @2 AND ChildKey = @3",
                            link.ParentCategory, link.ParentKey, link.ChildCategory, link.ChildKey);
                    }
                }
            }

            MetadataCache.Instance.UpdateReportInCache(storage);
            return FetchReport(report.Standard.Key) ?? report;
        }

        /// <summary>
        /// Deletes the stored report of the key and its links to its parents, and drops it from the
        /// cache.
        /// </summary>
        public static void DeleteReport(string reportKey)
        {
            using (var db = new CairsSqlServerDB())
            using (var transaction = db.GetTransaction())
            {
                db.Execute("DELETE FROM SystemMetadataAssociation WHERE ChildCategory = @0 AND ChildKey = @1", (byte)SystemMetadataCategory.Report, reportKey);
                db.Execute("DELETE FROM SystemMetadataMain WHERE MetadataCategory = @0 AND MetadataKey = @1", (byte)SystemMetadataCategory.Report, reportKey);
                transaction.Complete();
            }

            FullReportConfig removed;
            MetadataCache.Instance.ReportCache.TryRemove(reportKey, out removed);
        }

        /// <summary>
        /// The stored report of the key with its custom part and its (first) parent, or null when
        /// there is none.
        /// </summary>
        public static FullReportConfig FetchReport(string reportKey)
        {
            var row = MetaDB.LoadSingle(SystemMetadataCategory.Report, reportKey);
            if (row == null) return null;

            Unique.DTO.Table.SystemMetadataAssociation.DTOBasic parent;
            using (var db = new CairsSqlServerDB())
            {
                parent = db.Fetch<Unique.DTO.Table.SystemMetadataAssociation.DTOBasic>(
                    "SELECT ParentCategory, ParentKey, ChildCategory, ChildKey FROM SystemMetadataAssociation WHERE ChildCategory = @0 AND ChildKey = @1",
                    (byte)SystemMetadataCategory.Report, reportKey).FirstOrDefault();
            }

            return new FullReportConfig(Unique.Meta.Report.Report.DeserializeJSON(row.JSONStandard), CustomConfig.DeserializeJSON(row.JSONCustom),
                parent?.ParentKey, parent != null ? (SystemMetadataCategory)parent.ParentCategory : SystemMetadataCategory.Report);
        }
    }
}
