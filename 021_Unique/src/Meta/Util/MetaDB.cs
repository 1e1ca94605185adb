using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Lib.Model.Display;
using Unique.Meta.DBTool;
using Unique.Meta.Def;
using Unique.Utilities.Progress;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.Meta.Util
{
    /// <summary>
    /// The metadata stored in the database (SystemMetadataMain rows and their
    /// SystemMetadataAssociation links): loads it by category and merges a storage into it.
    /// </summary>
    public class MetaDB
    {
        private const string MainColumns = "MetadataCategory, MetadataKey, Caption, JSONStandard, JSONCustom, IsLimitByProfile";

        private MetaDB(string source, Guid? importGuid)
        {
            Source = source;
            ImportGuid = importGuid;
        }

        /// <summary>A merge done by the program itself; source says which (it shows in the progress).</summary>
        public static MetaDB NewInternal(string source, Guid? importGuid = null)
        {
            return new MetaDB(source, importGuid);
        }

        public string Source { get; }

        public Guid? ImportGuid { get; }

        public static List<MainDTOBasic> LoadByCategory(SystemMetadataCategory category)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                return db.Fetch<MainDTOBasic>("SELECT " + MainColumns + " FROM SystemMetadataMain WHERE MetadataCategory = @0", (byte)category);
            }
        }

        /// <summary>The stored row of the category and key, or null when there is none.</summary>
        public static MainDTOBasic LoadSingle(SystemMetadataCategory category, string metadataKey)
        {
            return LoadSingle((byte)category, metadataKey);
        }

        /// <summary>
        /// The stored DB schema definition of the key, read from its standard and custom parts (the
        /// definition the user sees), or null when no schema of that key is stored.
        /// </summary>
        public static Unique.Meta.DBSchema.RootDefinition LoadDBSchema(string schemaKey)
        {
            MainDTOBasic row = LoadSingle(SystemMetadataCategory.DbSchema, schemaKey);
            return row == null ? null : Unique.Meta.DBSchema.RootDefinition.DeserializeJSON(row, true);
        }

        /// <summary>The stored links whose parent is of the category (SystemMetadataMain.LIST.Export).</summary>
        public static List<Unique.DTO.Table.SystemMetadataAssociation.DTOBasic> LoadAssociationByParentCategory(SystemMetadataCategory category)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                return db.Fetch<Unique.DTO.Table.SystemMetadataAssociation.DTOBasic>(
                    "SELECT ParentCategory, ParentKey, ChildCategory, ChildKey FROM SystemMetadataAssociation WHERE ParentCategory = @0", (byte)category);
            }
        }

        /// <summary>
        /// SystemMetadataMain.UPDATE.Merge: merges the storage the client sends (CustomDTOValue, or
        /// its JSON under CustomValueRaw) into the database; MediaFile names where it came from.
        /// </summary>
        public static void MergeStorage(Unique.Utilities.ModelState modelState, bool overrideLoad)
        {
            MetaJSONStorage storage = modelState.HashTable["CustomDTOValue"] as MetaJSONStorage;
            if (storage == null)
            {
                string json = Unique.Utilities.StringManip.ObjectToString(modelState.HashTable["CustomValueRaw"]);
                if (string.IsNullOrEmpty(json))
                    throw new ApplicationException("No metadata was given to merge.");
                storage = MetaJSONStorage.DeserializeJSON(json);
            }
            string source = Unique.Utilities.StringManip.ObjectToString(modelState.HashTable["MediaFile"]);
            NewInternal(string.IsNullOrEmpty(source) ? "(Imported Metadata)" : source).MergeStorage(storage, overrideLoad, false, null);
        }

        /// <summary>The stored row of the category and key, or null when there is none.</summary>
        public static MainDTOBasic LoadSingle(byte category, string metadataKey)
        {
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                return db.Fetch<MainDTOBasic>("SELECT " + MainColumns + " FROM SystemMetadataMain WHERE MetadataCategory = @0 AND MetadataKey = @1", category, metadataKey).FirstOrDefault();
            }
        }

        /// <summary>
        /// Writes the storage's items of the category (one saved item, e.g. a report) in one
        /// transaction: each replaces its stored standard part, and its custom part too when
        /// overrideCustom is set (else the stored custom part is kept; a new item takes the
        /// storage's). The storage's links of which such an item is the child replace the item's
        /// stored links of the same parent categories; its links of other parent categories (e.g.
        /// profile limits) stay. Throws when the storage holds no item of the category.
        /// </summary>
        public static void MergeSingleWithAssociation(MetaJSONStorage storage, bool overrideCustom, SystemMetadataCategory category)
        {
            List<MainDTOBasic> items = (storage?.PrimaryList ?? new List<MainDTOBasic>()).Where(i => i.MetadataCategory == (byte)category).ToList();
            if (!items.Any())
                throw new ApplicationException("The metadata to save holds no item of the category " + category + ".");
            var links = storage.AssociationList ?? new List<Unique.DTO.Table.SystemMetadataAssociation.DTOBasic>();

            using (CairsSqlServerDB db = new CairsSqlServerDB())
            using (var transaction = db.GetTransaction())
            {
                foreach (MainDTOBasic item in items)
                {
                    int stored = db.ExecuteScalar<int>("SELECT COUNT(*) FROM SystemMetadataMain WHERE MetadataCategory = @0 AND MetadataKey = @1", item.MetadataCategory, item.MetadataKey);
                    if (stored == 0)
                        db.Execute("INSERT INTO SystemMetadataMain (" + MainColumns + ") VALUES (@0, @1, @2, @3, @4, @5)",
                            item.MetadataCategory, item.MetadataKey, item.Caption, item.JSONStandard, item.JSONCustom, item.IsLimitByProfile);
                    else if (overrideCustom)
                        db.Execute("UPDATE SystemMetadataMain SET Caption = @2, JSONStandard = @3, JSONCustom = @4, IsLimitByProfile = @5 WHERE MetadataCategory = @0 AND MetadataKey = @1",
                            item.MetadataCategory, item.MetadataKey, item.Caption, item.JSONStandard, item.JSONCustom, item.IsLimitByProfile);
                    else
                        db.Execute("UPDATE SystemMetadataMain SET Caption = @2, JSONStandard = @3, IsLimitByProfile = @4 WHERE MetadataCategory = @0 AND MetadataKey = @1",
                            item.MetadataCategory, item.MetadataKey, item.Caption, item.JSONStandard, item.IsLimitByProfile);

                    var itemLinks = links.Where(l => l.ChildCategory == item.MetadataCategory && string.Equals(l.ChildKey, item.MetadataKey, StringComparison.OrdinalIgnoreCase)).ToList();
                    foreach (byte parentCategory in itemLinks.Select(l => l.ParentCategory).Distinct())
                    {
                        db.Execute("DELETE FROM SystemMetadataAssociation WHERE ChildCategory = @0 AND ChildKey = @1 AND ParentCategory = @2", item.MetadataCategory, item.MetadataKey, parentCategory);
                    }
                    foreach (var link in itemLinks.GroupBy(l => RowKey(l.ParentCategory, l.ParentKey), StringComparer.OrdinalIgnoreCase).Select(g => g.First()))
                    {
                        db.Execute("INSERT INTO SystemMetadataAssociation (ParentCategory, ParentKey, ChildCategory, ChildKey) VALUES (@0, @1, @2, @3)",
                            link.ParentCategory, link.ParentKey, link.ChildCategory, link.ChildKey);
                    }
                }
                transaction.Complete();
            }
        }

        /// <summary>
        /// The new items, with the custom part (JSONCustom) of the existing item of the same
        /// category and key, followed by the existing items the new storage does not hold.
        /// </summary>
        public static List<MainDTOBasic> MergeStorageWithoutDbImport(MetaJSONStorage newStorage, MetaJSONStorage existingStorage)
        {
            var existing = existingStorage.PrimaryList.ToDictionary(item => RowKey(item.MetadataCategory, item.MetadataKey), StringComparer.OrdinalIgnoreCase);
            var merged = new List<MainDTOBasic>();
            foreach (MainDTOBasic item in newStorage.PrimaryList)
            {
                MainDTOBasic copy = item.Copy();
                MainDTOBasic old;
                if (existing.TryGetValue(RowKey(item.MetadataCategory, item.MetadataKey), out old))
                {
                    copy.JSONCustom = old.JSONCustom;
                    existing.Remove(RowKey(item.MetadataCategory, item.MetadataKey));
                }
                merged.Add(copy);
            }
            merged.AddRange(existingStorage.PrimaryList.Where(item => existing.ContainsKey(RowKey(item.MetadataCategory, item.MetadataKey))));
            return merged;
        }

        /// <summary>
        /// Writes the storage into the database in one transaction. Table renames done in the
        /// database first move the stored rows (and their links) to the new key, so their custom
        /// part stays with them. Each item then replaces its stored standard part; its custom part
        /// too when overrideLoad is set, else the stored custom part is kept. The links of every
        /// parent the storage lists are replaced by the storage's. With cleanUp, the stored rows of
        /// the storage's categories that it does not hold are deleted with their links, except in
        /// the categories of skipMissingCategories.
        /// </summary>
        public void MergeStorage(MetaJSONStorage storage, bool overrideLoad, bool cleanUp, ProgressUpdate progress,
            List<byte> skipMissingCategories = null, List<RenameDbSchema> renames = null)
        {
            List<MainDTOBasic> items = storage.PrimaryList ?? new List<MainDTOBasic>();
            var links = storage.AssociationList ?? new List<Unique.DTO.Table.SystemMetadataAssociation.DTOBasic>();
            progress?.Invoke(0, "Merging metadata " + Source, items.Count, null);

            using (CairsSqlServerDB db = new CairsSqlServerDB())
            using (var transaction = db.GetTransaction())
            {
                byte schemaCategory = (byte)SystemMetadataCategory.SchemaObject;
                foreach (RenameDbSchema rename in (renames ?? new List<RenameDbSchema>()).Where(r => !r.IsColumnRename && !string.IsNullOrEmpty(r.NewTableName)))
                {
                    int taken = db.ExecuteScalar<int>("SELECT COUNT(*) FROM SystemMetadataMain WHERE MetadataCategory = @0 AND MetadataKey = @1", schemaCategory, rename.NewTableName);
                    if (taken > 0) continue;
                    db.Execute("UPDATE SystemMetadataMain SET MetadataKey = @2 WHERE MetadataCategory = @0 AND MetadataKey = @1", schemaCategory, rename.OldTableName, rename.NewTableName);
                    db.Execute("UPDATE SystemMetadataAssociation SET ParentKey = @2 WHERE ParentCategory = @0 AND ParentKey = @1", schemaCategory, rename.OldTableName, rename.NewTableName);
                    db.Execute("UPDATE SystemMetadataAssociation SET ChildKey = @2 WHERE ChildCategory = @0 AND ChildKey = @1", schemaCategory, rename.OldTableName, rename.NewTableName);
                }

                var stored = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
                foreach (byte category in items.Select(i => i.MetadataCategory).Distinct())
                {
                    foreach (string key in db.Fetch<string>("SELECT MetadataKey FROM SystemMetadataMain WHERE MetadataCategory = @0", category))
                    {
                        stored.Add(RowKey(category, key));
                    }
                }

                foreach (MainDTOBasic item in items)
                {
                    if (stored.Contains(RowKey(item.MetadataCategory, item.MetadataKey)))
                    {
                        if (overrideLoad)
                            db.Execute("UPDATE SystemMetadataMain SET Caption = @2, JSONStandard = @3, JSONCustom = @4, IsLimitByProfile = @5 WHERE MetadataCategory = @0 AND MetadataKey = @1",
                                item.MetadataCategory, item.MetadataKey, item.Caption, item.JSONStandard, item.JSONCustom, item.IsLimitByProfile);
                        else
                            db.Execute("UPDATE SystemMetadataMain SET Caption = @2, JSONStandard = @3, IsLimitByProfile = @4 WHERE MetadataCategory = @0 AND MetadataKey = @1",
                                item.MetadataCategory, item.MetadataKey, item.Caption, item.JSONStandard, item.IsLimitByProfile);
                    }
                    else
                    {
                        db.Execute("INSERT INTO SystemMetadataMain (" + MainColumns + ") VALUES (@0, @1, @2, @3, @4, @5)",
                            item.MetadataCategory, item.MetadataKey, item.Caption, item.JSONStandard, item.JSONCustom, item.IsLimitByProfile);
                    }
                    progress?.Invoke(1, "", 0, null);
                }

                foreach (var parent in links.Select(l => new { l.ParentCategory, l.ParentKey }).Distinct())
                {
                    db.Execute("DELETE FROM SystemMetadataAssociation WHERE ParentCategory = @0 AND ParentKey = @1", parent.ParentCategory, parent.ParentKey);
                }
                foreach (var link in links.GroupBy(l => RowKey(l.ParentCategory, l.ParentKey) + "|" + RowKey(l.ChildCategory, l.ChildKey), StringComparer.OrdinalIgnoreCase).Select(g => g.First()))
                {
                    db.Execute("INSERT INTO SystemMetadataAssociation (ParentCategory, ParentKey, ChildCategory, ChildKey) VALUES (@0, @1, @2, @3)",
                        link.ParentCategory, link.ParentKey, link.ChildCategory, link.ChildKey);
                }

                if (cleanUp)
                {
                    var keep = new HashSet<string>(items.Select(i => RowKey(i.MetadataCategory, i.MetadataKey)), StringComparer.OrdinalIgnoreCase);
                    foreach (byte category in items.Select(i => i.MetadataCategory).Distinct())
                    {
                        if (skipMissingCategories != null && skipMissingCategories.Contains(category)) continue;
                        foreach (string key in db.Fetch<string>("SELECT MetadataKey FROM SystemMetadataMain WHERE MetadataCategory = @0", category))
                        {
                            if (keep.Contains(RowKey(category, key))) continue;
                            db.Execute("DELETE FROM SystemMetadataAssociation WHERE (ParentCategory = @0 AND ParentKey = @1) OR (ChildCategory = @0 AND ChildKey = @1)", category, key);
                            db.Execute("DELETE FROM SystemMetadataMain WHERE MetadataCategory = @0 AND MetadataKey = @1", category, key);
                        }
                    }
                }

                transaction.Complete();
            }
        }

        private static string RowKey(byte category, string key)
        {
            return category + ":" + key;
        }
    }
}
