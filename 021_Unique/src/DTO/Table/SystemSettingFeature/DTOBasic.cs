/*
 * Maps one SystemSettingFeature row, keyed by a single GUID and holding five text columns, for the
 * NPoco mapper and the reflection-based DTO layer. Compare.IsMatch and SchemaName work from the
 * same six columns.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

// This file is generated from the table database
namespace Unique.DTO.Table.SystemSettingFeature
{
    /// <summary>
    /// With ExplicitColumns, only properties that carry the NPoco Column attribute are mapped. A
    /// new property therefore needs that attribute, not just the reflection Column attribute.
    /// </summary>
    [Serializable]
    [TableOrView("SystemSettingFeature")]
    [TableName("SystemSettingFeature"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")] public Guid GUID { get; set; }

        /// <summary>
        /// The property name drops the underscores of the database column. SQL text must use
        /// "Feature_Related_Setting", which SchemaName.FnFeatureRelatedSetting returns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Feature_Related_Setting")]
        [Unique.Lib.NPoco.Column("Feature_Related_Setting")] public string FeatureRelatedSetting { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Feature_Name")]
        [Unique.Lib.NPoco.Column("Feature_Name")] public string FeatureName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Required_Value_for_Feature")]
        [Unique.Lib.NPoco.Column("Required_Value_for_Feature")] public string RequiredValueforFeature { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Suggested_Value_for_Feature")]
        [Unique.Lib.NPoco.Column("Suggested_Value_for_Feature")] public string SuggestedValueforFeature { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Reason_Included_for_Feature")]
        [Unique.Lib.NPoco.Column("Reason_Included_for_Feature")] public string ReasonIncludedforFeature { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a Guid or an immutable
        /// string, so changing the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
