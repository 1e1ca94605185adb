/*
 * Removes a custom column and every record of it. That covers the column in the current database
 * and in each database listed in SecondaryDatabase, its entry in the table's JSONCustom metadata,
 * the cached schema, FieldCustomization rows, cached and stored report display fields, and custom
 * dropdown data. DeleteCustomField is the only entry point and runs these steps in a fixed order
 * on a private instance holding the table name, field name and database list. The steps run as
 * separate commands, so an exception stops the sequence with the earlier steps already applied.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Unique.CoreBase.Root.DAOCore;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Meta.Cache;
using Unique.Meta.Def;
using Unique.Meta.SystemLibrary;
using Unique.Utilities;
using Newtonsoft.Json;
using Unique.DTO.Table.FieldCustomization;
using DAODataCommand = Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.Meta.DBSchema
{
    public class RemoveCustomSchema
    {
        private string _TableName { get; set; }
        private string _FieldName { get; set; }
        private List<string> _Databases { get; set; }
        
        public static void DeleteCustomField(CustomProps props)
        {
            var schema = new RemoveCustomSchema(props);
            schema.DeleteCustomField();
        }

        private RemoveCustomSchema(CustomProps props)
        {
            _TableName = props.SchemaKey;
            _FieldName = props.FieldName;
            _Databases = new List<string>();
        }

        private void DeleteCustomField()
        {
            // The database list must be loaded before RemoveColumnFromDatabases, which only
            // iterates it.
            GetDatabases();

            // Physical columns are dropped first, then metadata, cache, customizations, reports
            // and dropdown data.
            RemoveColumnFromTable();
            RemoveColumnFromDatabases();

            RemoveColumnFromJsonCustom();
            RemoveColumnFromCache();
            RemoveColumnFromFieldCustomization();
            RemoveColumnFromReports();
            RemoveDropdownData();

        }

        private void GetDatabases()
        {
            var sqlGetAllDatabases = Sql.Builder.Append(" SELECT DatabaseName FROM SecondaryDatabase ");
            // Reads every DatabaseName row. An empty table leaves the list empty, and then only
            // the current database is changed.
            _Databases = DatabaseCalls.GenericFetch<string>(sqlGetAllDatabases, false);
        }

        private void RemoveColumnFromDatabases()
        {
            foreach(var database in _Databases)
            {
                // Passes a prefix such as "Archive.dbo.", which RemoveColumnFromTable places
                // before the bracketed table name.
                RemoveColumnFromTable(database + ".dbo.");
            }
        }

        /// <summary>
        /// With the default empty prefix, the statement runs against the table in the current
        /// database.
        /// </summary>
        private void RemoveColumnFromTable(string databaseInfo="")
        {
            //First, delete any DEFAULT constraints
            var drop = Sql.Builder.Append(" IF OBJECT_ID(@0, 'D') IS NOT NULL " +
                " ALTER TABLE " + databaseInfo + QuoteIdentifier(_TableName) + " DROP CONSTRAINT " + QuoteIdentifier("DF__" + _FieldName) + " " +
                " ALTER TABLE " + databaseInfo + QuoteIdentifier(_TableName) + " DROP COLUMN " + QuoteIdentifier(_FieldName) + " ",
                databaseInfo + QuoteIdentifier("DF__" + _FieldName));
            
            // OBJECT_ID with type 'D' looks for a default constraint named DF__ plus the field
            // name, e.g. "Archive.dbo.[DF__Orders_Custom_Misc_4]". It is dropped first because SQL
            // Server won't drop a column that a default constraint is bound to. The column drop
            // runs whether or not the constraint existed.
            DatabaseCalls.ExecuteSimpleQuery(drop);
        }

        private static string QuoteIdentifier(string name)
        {
            // Same bracket quoting as in AddCustomSchema: "a]b" becomes "[a]]b]".
            return "[" + name.Replace("]", "]]") + "]";
        }

        private void RemoveColumnFromJsonCustom()
        {
            // Loads the SystemMetadataMain row for the table, edits the deserialized custom field
            // list, and writes the whole JSONCustom back.
            var schemaRecord = DAODataCommand.CommonQuery<DTO.Table.SystemMetadataMain.DTOBasic>.TrySingle(_TableName, "MetadataKey");
            var customInfo = JsonConvert.DeserializeObject<CustomSchemaItem>(schemaRecord.JSONCustom);
           
            // Scanning from the end and stopping at the first hit removes only the last entry with
            // this name. A missing name leaves the list unchanged, but the record is still
            // written.
            for (int i = customInfo.FieldList.Count - 1; i >= 0; i--)
            {
                if (customInfo.FieldList[i].Name.Equals(_FieldName))
                {
                    customInfo.FieldList.RemoveAt(i);
                    break;
                }
            }

            var json = JsonConvert.SerializeObject(customInfo);
            schemaRecord.JSONCustom = json;

            DAODataCommand.CommonTableQuery<DTO.Table.SystemMetadataMain.DTOBasic>.Update(schemaRecord);
        }
        
        private void RemoveColumnFromCache()
        {
            // Edits the cached schema's FieldList in place, so later readers of the cache stop
            // seeing the field without a reload. Only the last entry with the name is removed.
            var schema = MetadataCache.Instance.FetchSchemaFromCache(_TableName);
            for (int i = schema.FieldList.Count - 1; i >= 0; i--)
            {
                if (schema.FieldList[i].Name.Equals(_FieldName))
                {
                    schema.FieldList.RemoveAt(i);
                    return;
                }
            }
        }

        private void RemoveColumnFromFieldCustomization()
        {
            // Deletes by field name alone, across all tables.
            var delete = Sql.Builder.Append(" DELETE FieldCustomization WHERE Original_Field_Name = @0 ", _FieldName);
            DatabaseCalls.ExecuteSimpleQuery(delete);
        }
        private void RemoveColumnFromReports()
        {
            foreach(var reportRecord in MetadataCache.Instance.ReportCache)
            {
                foreach(var field in reportRecord.Value.Standard.DisplayFieldList)
                {
                    // Matches on both table and field name, so a same-named field from another
                    // table stays in the report.
                    if (field.Field.Source.SchemaKey.Equals(_TableName) && field.Field.Definition.Name.Equals(_FieldName))
                    {
                        // The cached report is changed even when no stored record is found below.
                        reportRecord.Value.Standard.DisplayFieldList.Remove(field);

                        var reportData = DAODataCommand.CommonQuery<DTO.Table.SystemMetadataMain.DTOBasic>.TrySingle(reportRecord.Value.Standard.Key, "MetadataKey");
                        if (reportData != null)
                        {
                            reportData.JSONStandard = JsonConvert.SerializeObject(reportRecord.Value.Standard);
                            DAODataCommand.CommonTableQuery<DTO.Table.SystemMetadataMain.DTOBasic>.Update(reportData);
                        }

                        // Leaving the inner loop right after Remove is required, because
                        // continuing to enumerate the changed list would throw. So at most one
                        // display field per report is removed per call.
                        break;
                    }
                }
            }
        }

        private void RemoveDropdownData()
        {
            // Child values are deleted before their CustomDropdownField row, and both statements
            // go to the database in one command.
            var delete = Sql.Builder.Append(" DELETE CustomDropdownFieldValues " +
                " WHERE CustomDropdownMainGUID = " +
                " (SELECT GUID " +
                " FROM CustomDropdownField " +
                " where Field_Name = @0)", _FieldName);

            delete.Append(" DELETE FROM CustomDropdownField " +
                " WHERE Field_Name = @0 ", _FieldName);

            DatabaseCalls.ExecuteSimpleQuery(delete);
        }
    }

    public class CustomProps
    {
        public string SchemaKey { get; set; }
        public string FieldName { get; set; }
    }
}
