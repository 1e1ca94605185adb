using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Unique.Lib.Model.Display;
using Unique.Meta.Def;
using MainDTOBasic = Unique.DTO.Table.SystemMetadataMain.DTOBasic;

namespace Unique.Meta.Report
{
    /// <summary>
    /// A system outside the program (e.g. the Subscriber Portal) that lists and runs reports: the
    /// values it passes in (inputs) and the fields of the report they filter. A SystemMetadataMain
    /// row of the ExternalIntegration category stores it as JSON (JSONStandard) under its key;
    /// reports are linked to it by association rows (parent: the integration, child: the report).
    /// </summary>
    public class ExternalReportIntegration : BaseMetaData
    {
        /// <summary>
        /// The stored settings this model does not name, kept so that writing the item back does
        /// not drop them.
        /// </summary>
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        public ExternalReportIntegration() : base(1, SystemMetadataCategory.ExternalIntegration)
        {
            InputDefinitionList = new List<CustomInputDefinition>();
        }

        /// <summary>The values the outside system passes to a report, each tied to a report field.</summary>
        public List<CustomInputDefinition> InputDefinitionList { get; set; }

        public static ExternalReportIntegration DeserializeJSON(string jsonStandard)
        {
            return Util.Builder.DeserializeObject<ExternalReportIntegration>(jsonStandard);
        }
    }

    /// <summary>
    /// Whether an input is used: a report must hold the field of a Required or Optional input; a
    /// Disabled one is left out of every check and filter.
    /// </summary>
    public enum CustomInputSetting : byte
    {
        Required = 0,
        Optional = 1,
        Disabled = 2
    }

    public static class CustomInputSettingExtensions
    {
        /// <summary>True for the inputs a report has to take into account (all but Disabled).</summary>
        public static bool ShouldInclude(this CustomInputSetting setting)
        {
            return setting != CustomInputSetting.Disabled;
        }
    }

    /// <summary>
    /// One value an external integration or a delivery option hands to a report: the report
    /// field it filters (RelatedField) and the table its values are picked from
    /// (DropdownTableName).
    /// </summary>
    public class CustomInputDefinition
    {
        [JsonExtensionData]
        private IDictionary<string, JToken> m_otherSettings;

        /// <summary>The report field the input's value is compared with.</summary>
        public FieldBase RelatedField { get; set; }

        /// <summary>The table (schema key) whose records give the input's values.</summary>
        public string DropdownTableName { get; set; }

        public CustomInputSetting Setting { get; set; }

        /// <summary>
        /// The value is the record the report is run from (e.g. the collection source shown),
        /// set by the host form, not a filter the report must contain or the user enters.
        /// </summary>
        public bool IsParentFilter { get; set; }

        /// <summary>The input is not offered as a filter in the report search.</summary>
        public bool ExcludeFromUIFilter { get; set; }

        /// <summary>The related field must be one of the report's display fields.</summary>
        public bool RequiredInDisplay { get; set; }

        /// <summary>
        /// The fields a delivery option relates to, as inputs: each one required, its values from
        /// the field's own table.
        /// </summary>
        public static List<CustomInputDefinition> TranslateFieldList(List<FieldBase> fieldList)
        {
            var result = new List<CustomInputDefinition>();
            if (fieldList == null) return result;

            foreach (FieldBase field in fieldList)
            {
                if (field == null) continue;
                result.Add(new CustomInputDefinition
                {
                    RelatedField = field,
                    DropdownTableName = field.Source?.SchemaKey,
                    Setting = CustomInputSetting.Required
                });
            }
            return result;
        }
    }

    /// <summary>
    /// An external integration as stored: its standard definition (JSONStandard) and the site's
    /// own settings kept beside it (JSONCustom). Loaded by SystemMetadataMain's select for a
    /// report opened under an integration, and saved back by ReportIntegrationGroup's update.
    /// </summary>
    public class CustomExternalIntegration
    {
        public ExternalReportIntegration Standard { get; set; }

        /// <summary>The site's settings of the integration, kept as stored.</summary>
        public string JSONCustom { get; set; }

        /// <summary>
        /// The integration stored under the key; an unknown key throws.
        /// </summary>
        public static CustomExternalIntegration Load(string integrationKey)
        {
            MainDTOBasic row;
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                row = db.FirstOrDefault<MainDTOBasic>("SELECT MetadataCategory, MetadataKey, Caption, JSONStandard, JSONCustom, IsLimitByProfile FROM SystemMetadataMain WHERE MetadataCategory = @0 AND MetadataKey = @1",
                    (byte)SystemMetadataCategory.ExternalIntegration, integrationKey);
            }
            if (row == null)
            {
                throw new Unique.Utilities.UniqueException("The external integration " + integrationKey + " does not exist.");
            }

            var result = new CustomExternalIntegration();
            result.Standard = ExternalReportIntegration.DeserializeJSON(row.JSONStandard);
            result.JSONCustom = row.JSONCustom;
            return result;
        }

        /// <summary>
        /// Writes the integration into its SystemMetadataMain row (a new row when none is stored
        /// under its key).
        /// </summary>
        public void Save()
        {
            if (Standard == null || string.IsNullOrEmpty(Standard.Key))
            {
                throw new ApplicationException("The external integration has no key.  Unable to save.");
            }

            byte category = (byte)SystemMetadataCategory.ExternalIntegration;
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                int updated = db.Execute("UPDATE SystemMetadataMain SET Caption = @2, JSONStandard = @3, JSONCustom = @4 WHERE MetadataCategory = @0 AND MetadataKey = @1",
                    category, Standard.Key, Standard.Caption, Standard.Serialize(), JSONCustom);
                if (updated == 0)
                {
                    db.Execute("INSERT INTO SystemMetadataMain (MetadataCategory, MetadataKey, Caption, JSONStandard, JSONCustom, IsLimitByProfile) VALUES (@0, @1, @2, @3, @4, @5)",
                        category, Standard.Key, Standard.Caption, Standard.Serialize(), JSONCustom, false);
                }
            }
        }
    }
}
