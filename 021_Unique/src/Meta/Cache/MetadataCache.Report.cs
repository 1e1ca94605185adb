using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Meta.DBSchema;
using Unique.Meta.Def;
using Unique.Meta.Report;
using Unique.Utilities;

namespace Unique.Meta.Cache
{
    /// <summary>
    /// The report, translation and field requiredness metadata of the cache. Reports are read from
    /// SystemMetadataMain (category Report) the first time they are asked for; a report of another
    /// category is read by its key when it is first fetched.
    /// </summary>
    public partial class MetadataCache
    {
        private ReportSubCache m_reportSubCache;
        private readonly ConcurrentDictionary<string, FieldTranslation> m_translationCache = new ConcurrentDictionary<string, FieldTranslation>();

        /// <summary>Every report held, by its key.</summary>
        public ConcurrentDictionary<string, FullReportConfig> ReportCache
        {
            get
            {
                lock (s_lock)
                {
                    if (m_reportSubCache == null)
                        m_reportSubCache = LoadReports();
                    return m_reportSubCache.ReportCache;
                }
            }
        }

        /// <summary>The report of the key, or null when there is none.</summary>
        public FullReportConfig FetchReportConfigFromCache(string reportKey)
        {
            FullReportConfig report;
            if (ReportCache.TryGetValue(reportKey, out report))
                return report;

            SystemMetadataMain row = CairsSqlServerDB.Record<SystemMetadataMain>.FetchSimple("WHERE MetadataKey = @0", reportKey).FirstOrDefault();
            if (row == null)
                return null;
            return ReportCache.GetOrAdd(reportKey, ToFullReportConfig(row));
        }

        /// <summary>
        /// The translation of the key (category Translation), read once; null when there is none.
        /// </summary>
        public FieldTranslation FetchTranslationByKey(string translationKey)
        {
            FieldTranslation translation;
            if (m_translationCache.TryGetValue(translationKey, out translation))
                return translation;

            SystemMetadataMain row = CairsSqlServerDB.Record<SystemMetadataMain>.FetchSimple(
                "WHERE MetadataCategory = @0 AND MetadataKey = @1", (byte)SystemMetadataCategory.Translation, translationKey).FirstOrDefault();
            if (row == null)
                return null;
            return m_translationCache.GetOrAdd(translationKey, FieldTranslation.DeserializeJSON(row.JSONStandard));
        }

        /// <summary>
        /// The profiles' requiredness entries for the field (ProfileFieldRequired), by their GUID.
        /// </summary>
        public Dictionary<Guid, DTO.Table.ProfileFieldRequired.DTOBasic> FetchProfileFieldRequired(string fieldName)
        {
            return DatabaseCalls.GenericFetch<DTO.Table.ProfileFieldRequired.DTOBasic>(Sql.Builder.Append("WHERE FieldName = @0", fieldName), false)
                .ToDictionary(item => item.GUID);
        }

        /// <summary>
        /// The field's customization for the table (FieldCustomization), or null when there is
        /// none. An empty table name asks for the customization that holds everywhere (no table).
        /// </summary>
        public CommonFieldProps FetchFieldCustomizationByProp(string tableName, string fieldName)
        {
            var sql = Sql.Builder.Append("WHERE Original_Field_Name = @0", fieldName);
            if (string.IsNullOrEmpty(tableName))
                sql.Append("AND (Table_Name IS NULL OR Table_Name = '')");
            else
                sql.Append("AND Table_Name = @0", tableName);

            var customization = DatabaseCalls.GenericFetchFirst<DTO.Table.FieldCustomization.DTOBasic>(sql, false);
            if (customization == null)
                return null;
            return new CommonFieldProps { Guid = customization.GUID, RequiredByAdmin = customization.RequiredByAdmin ?? false };
        }

        /// <summary>
        /// Adds a new custom field to the cached schema of the key, as a custom field; the schema's
        /// MaxMiscField counts it, so the next custom field gets the next number.
        /// </summary>
        public void AddCustomFieldToSchemaCache(string schemaKey, FieldDefinition field)
        {
            RootDefinition schema = FetchSchemaFromCache(schemaKey);
            field.IsCustomField = true;
            schema.FieldList.Add(field);
            schema.MaxMiscField++;
        }

        private static ReportSubCache LoadReports()
        {
            var cache = new ReportSubCache();
            foreach (SystemMetadataMain row in CairsSqlServerDB.Record<SystemMetadataMain>.FetchSimple(
                "WHERE MetadataCategory = @0", (byte)SystemMetadataCategory.Report))
            {
                cache.ReportCache[row.MetadataKey] = ToFullReportConfig(row);
            }
            return cache;
        }

        private static FullReportConfig ToFullReportConfig(SystemMetadataMain row)
        {
            return new FullReportConfig(Report.Report.DeserializeJSON(row.JSONStandard), CustomConfig.DeserializeJSON(row.JSONCustom),
                null, (SystemMetadataCategory)row.MetadataCategory);
        }
    }
}
