using System;
using System.Collections.Generic;
using Unique.Meta.Cache;
using Unique.Meta.DBSchema;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// Helpers shared by the record services.
    /// </summary>
    public static class BaseRecord
    {
        static readonly DateTime UnixEpoch = new DateTime(1970, 1, 1);

        /// <summary>
        /// The time since 1970-01-01 of the value as stored (no time zone shift, as
        /// DATEDIFF(SECOND, '1970-01-01', ...) gives it in SQL): in seconds, or in milliseconds.
        /// </summary>
        public static long ConvertDateTimeToUnix(DateTime dateTime, bool milliseconds)
        {
            TimeSpan sinceEpoch = dateTime - UnixEpoch;
            return milliseconds ? (long)sinceEpoch.TotalMilliseconds : (long)sinceEpoch.TotalSeconds;
        }

        /// <summary>
        /// The moment a Unix time in seconds (as text) stands for, without time zone shift: the
        /// reverse of ConvertDateTimeToUnix in seconds.
        /// </summary>
        public static DateTime ConvertUnixToDateTime(string unixTime)
        {
            return UnixEpoch.AddSeconds(long.Parse(unixTime));
        }
    

        /// <summary>
        /// The short key of a record GUID used in record keys ("Type-encodedId"): its 16 bytes in
        /// URL-safe base64 ('-' and '_' for '+' and '/') without the "==" padding, 22 characters.
        /// </summary>
        public static string GetEncodedId(string recordGuid)
        {
            return Convert.ToBase64String(Guid.Parse(recordGuid).ToByteArray()).TrimEnd('=').Replace('+', '-').Replace('/', '_');
        }
    

        /// <summary>
        /// The query builder of the menu's stored report with its search. The user's rights are not
        /// applied here: each record the report returns is checked on its own (RecordMoveDetails).
        /// </summary>
        public static Unique.Meta.Report.ReportBuilder GetReportBuilder(Unique.Meta.Package.MenuData menuData, Unique.Framework.Security.Model.UserPrivileges userPrivs)
        {
            return new Unique.Meta.Report.ReportBuilder(Unique.Meta.Report.Generator.ResolveReport(null, menuData.ReportKey), menuData.SearchGroup);
        }

        /// <summary>
        /// Adds the fields of the schema, by name (in any case), to the fields kept by schema key,
        /// unless the schema's are there already.
        /// </summary>
        public static void AddFieldCaptions(string schemaKey, Dictionary<string, Dictionary<string, FieldDefinition>> fields)
        {
            if (fields.ContainsKey(schemaKey))
            {
                return;
            }
            var byName = new Dictionary<string, FieldDefinition>(StringComparer.OrdinalIgnoreCase);
            foreach (FieldDefinition field in MetadataCache.Instance.FetchSchemaFromCache(schemaKey).FieldList)
            {
                byName[field.Name] = field;
            }
            fields[schemaKey] = byName;
        }

        /// <summary>
        /// The definition of the schema's field, from the fields kept by schema key (added first
        /// when missing).
        /// </summary>
        public static FieldDefinition GetFieldInfo(string fieldName, string schemaKey, Dictionary<string, Dictionary<string, FieldDefinition>> fields)
        {
            AddFieldCaptions(schemaKey, fields);
            return fields[schemaKey][fieldName];
        }

        /// <summary>
        /// Fills a history detail of a saved edit with the field's caption and the stored values
        /// (the keys) after and before the edit.
        /// </summary>
        public static void UpdateChangeValues(RecordChange change, Unique.DTO.Table.SystemDataChangeDetail.DTOBasic detail, Dictionary<string, Dictionary<string, FieldDefinition>> fields)
        {
            detail.Caption = GetFieldInfo(change.FieldName, change.SchemaKey, fields).Caption;
            detail.RawValue = change.Values.NewKey;
            detail.OriginalRawValueBeforeUpdate = change.Values.OldKey;
        }
    }
}
