using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Meta.DBSchema;
using Unique.Meta.Def;
using Unique.Meta.Package.Data;
using Unique.Meta.Validation;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.Meta.Util
{
    /// <summary>
    /// Checks a metadata file before it is imported. Its schema items are validated
    /// (RootDefinition.ValidateMetadata) against the stored schema with the file's own schema items
    /// in place of the stored ones; the other kinds of items carry no rules of their own.
    /// </summary>
    public static class ValidateMetaFile
    {
        /// <summary>
        /// The problems found, one row each, in a table of the columns Field, Status and Message
        /// (as SchemaValidation gives them); an empty table when the file is fine.
        /// </summary>
        public static MetaSet ValidateImportFiles(MetaJSONStorage file)
        {
            MetaSet result = MetaSet.GetNewMetaSet();
            MetaTable table = result.Tables[0];
            table.Columns.Add(new MetaColumn { DBFieldKey = "Field", DataType = typeof(string).Name });
            table.Columns.Add(new MetaColumn { DBFieldKey = "Status", DataType = typeof(string).Name });
            table.Columns.Add(new MetaColumn { DBFieldKey = "Message", DataType = typeof(string).Name });

            List<MainDTOBasic> schemaRows = (file?.PrimaryList ?? new List<MainDTOBasic>())
                .Where(row => row.MetadataCategory == (byte)SystemMetadataCategory.DbSchema).ToList();
            if (!schemaRows.Any()) return result;

            var existing = new Dictionary<string, RootDefinition>(StringComparer.OrdinalIgnoreCase);
            foreach (MainDTOBasic stored in MetaDB.LoadByCategory(SystemMetadataCategory.DbSchema))
            {
                existing[stored.MetadataKey] = RootDefinition.DeserializeJSONStandard(stored.JSONStandard);
            }

            var fileItems = new List<RootDefinition>();
            foreach (MainDTOBasic row in schemaRows)
            {
                RootDefinition item;
                try
                {
                    item = RootDefinition.DeserializeJSONStandard(row.JSONStandard);
                }
                catch (Exception ex)
                {
                    AddRow(table, row.MetadataKey, "The schema item cannot be read: " + ex.Message);
                    continue;
                }
                existing[row.MetadataKey] = item;
                fileItems.Add(item);
            }

            foreach (RootDefinition item in fileItems)
            {
                MetaTable problems = item.ValidateMetadata(new ValidationParams { MetadataItem = item, ExistingSchema = existing });
                table.Rows.AddRange(problems.Rows);
            }
            return result;
        }

        private static void AddRow(MetaTable table, string field, string message)
        {
            var row = new MetaRow(true);
            row.Data.Add(field);
            row.Data.Add(SchemaValidation.StatusError);
            row.Data.Add(message);
            table.Rows.Add(row);
        }
    }
}
