using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.Lib.Model.Display;
using Unique.Meta.DBTool;
using Unique.Meta.Def;
using Unique.Utilities.Progress;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.Meta.Util.ExistingMetadataUpdate
{
    /// <summary>
    /// Makes stored metadata (e.g. the global reports) follow tables and columns renamed in the
    /// database. A table rename repoints every schema key that names the old table (a source's
    /// SchemaKey, a report's PrimarySchemaKey, a relationship's ParentTableKey/ChildTableKey, an
    /// input's DropdownTableName); a column rename (OldColumnName within OldTableName) renames the
    /// fields read from that table: a report field whose Source is the table, and the field lists
    /// of a relationship on that side. Each rename is keyed on its old table, so column renames
    /// must run while the metadata still names the old table.
    /// </summary>
    public static class MetadataUpdate
    {
        private static readonly string[] TableKeyProperties = { "SchemaKey", "PrimarySchemaKey", "ParentTableKey", "ChildTableKey", "DropdownTableName" };

        /// <summary>
        /// Applies the renames, in order, to the standard and custom JSON of the rows (of the
        /// category) and, with save, writes the rows that changed back to SystemMetadataMain.
        /// </summary>
        /// <returns>The rows that changed.</returns>
        public static List<MainDTOBasic> UpdateExisting(List<RenameDbSchema> renames, SystemMetadataCategory category, List<MainDTOBasic> metadataRows,
            bool save, ProgressUpdate progress)
        {
            var changed = new List<MainDTOBasic>();
            if (renames == null || renames.Count == 0 || metadataRows == null) return changed;

            progress?.Invoke(0, "Updating " + category + " metadata for renamed tables and fields", metadataRows.Count, null);
            foreach (MainDTOBasic row in metadataRows.Where(item => item.MetadataCategory == (byte)category))
            {
                string standard = ApplyRenames(row.JSONStandard, renames);
                string custom = ApplyRenames(row.JSONCustom, renames);
                if (standard != row.JSONStandard || custom != row.JSONCustom)
                {
                    row.JSONStandard = standard;
                    row.JSONCustom = custom;
                    changed.Add(row);
                }
                progress?.Invoke(1, "", 0, null);
            }

            if (save && changed.Any())
            {
                using (CairsSqlServerDB db = new CairsSqlServerDB())
                {
                    foreach (MainDTOBasic row in changed)
                    {
                        db.Execute("UPDATE SystemMetadataMain SET JSONStandard = @2, JSONCustom = @3 WHERE MetadataCategory = @0 AND MetadataKey = @1",
                            row.MetadataCategory, row.MetadataKey, row.JSONStandard, row.JSONCustom);
                    }
                }
            }
            return changed;
        }

        /// <summary>The JSON with the renames applied; text that is empty or not JSON stays as it is.</summary>
        public static string ApplyRenames(string json, List<RenameDbSchema> renames)
        {
            if (string.IsNullOrWhiteSpace(json)) return json;
            JToken root;
            try
            {
                root = JToken.Parse(json);
            }
            catch (JsonReaderException)
            {
                return json;
            }

            bool changed = false;
            foreach (RenameDbSchema rename in renames)
            {
                foreach (JObject item in (root is JContainer container ? container.DescendantsAndSelf() : new[] { root }).OfType<JObject>().ToList())
                {
                    changed |= rename.IsColumnRename ? RenameColumn(item, rename) : RenameTable(item, rename);
                }
            }
            return changed ? root.ToString(Formatting.None) : json;
        }

        private static bool RenameTable(JObject item, RenameDbSchema rename)
        {
            if (string.IsNullOrEmpty(rename.NewTableName)) return false;
            bool changed = false;
            foreach (string name in TableKeyProperties)
            {
                if (IsName(item[name], rename.OldTableName))
                {
                    item[name] = rename.NewTableName;
                    changed = true;
                }
            }
            return changed;
        }

        private static bool RenameColumn(JObject item, RenameDbSchema rename)
        {
            bool changed = false;

            // A report field: {"Source": {"SchemaKey": table}, "Definition": {"Name": field}}.
            var source = item["Source"] as JObject;
            var definition = item["Definition"] as JObject;
            if (source != null && definition != null && IsName(source["SchemaKey"], rename.OldTableName) && IsName(definition["Name"], rename.OldColumnName))
            {
                definition["Name"] = rename.NewColumnName;
                changed = true;
            }

            // A relationship: the field list on the side of the table.
            if (IsName(item["ParentTableKey"], rename.OldTableName))
                changed |= RenameInList(item["ParentFieldList"] as JArray, rename);
            if (IsName(item["ChildTableKey"], rename.OldTableName))
                changed |= RenameInList(item["ChildFieldList"] as JArray, rename);
            return changed;
        }

        private static bool RenameInList(JArray list, RenameDbSchema rename)
        {
            if (list == null) return false;
            bool changed = false;
            for (int i = 0; i < list.Count; i++)
            {
                if (IsName(list[i], rename.OldColumnName))
                {
                    list[i] = rename.NewColumnName;
                    changed = true;
                }
            }
            return changed;
        }

        private static bool IsName(JToken token, string name)
        {
            return token != null && token.Type == JTokenType.String && !string.IsNullOrEmpty(name)
                && string.Equals((string)token, name, StringComparison.OrdinalIgnoreCase);
        }
    }
}
