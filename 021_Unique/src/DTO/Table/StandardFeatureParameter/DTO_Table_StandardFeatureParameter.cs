/*
 * Maps rows of the StandardFeatureParameter table to DTOBasic; each row ties a setting value to a
 * StandardFeatureGUID and a SwitchFeatureCodeCustomFieldGUID. Column names appear as SchemaDef
 * constants, which the mapping attributes read, and as SchemaName methods that can prefix the
 * table name. Compare.IsMatch tests field equality, and Query.GetHelper supplies a helper typed on
 * DTOBasic and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
using Unique.Utilities;
using Constants = Unique.DTO.Table.StandardFeatureParameter;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.StandardFeatureParameter
{
    public class SchemaDef //read only names
    {
        public const string TableOrViewName = "StandardFeatureParameter";

        public const string FdGUID = "GUID";
        public const string FdStandardFeatureGUID = "StandardFeatureGUID";
        public const string FdSwitchFeatureCodeCustomFieldGUID = "SwitchFeatureCodeCustomFieldGUID";
        /// <summary>
        /// The column is Feature_Setting_Value while the property is FeatureSettingValue; the
        /// Column attributes bridge the two names.
        /// </summary>
        public const string FdFeatureSettingValue = "Feature_Setting_Value";

    }

    public class SchemaName //read only names
    {
        public string TableOrViewName() { return "StandardFeatureParameter"; }
        public string FnGUID(bool includeTableName = false) { string name = "GUID"; if (includeTableName) { name = "StandardFeatureParameter." + name; }; return name; }
        public string FnStandardFeatureGUID(bool includeTableName = false) { string name = "StandardFeatureGUID"; if (includeTableName) { name = "StandardFeatureParameter." + name; }; return name; }
        public string FnSwitchFeatureCodeCustomFieldGUID(bool includeTableName = false) { string name = "SwitchFeatureCodeCustomFieldGUID"; if (includeTableName) { name = "StandardFeatureParameter." + name; }; return name; }
        /// <summary>
        /// FnFeatureSettingValue(true) gives "StandardFeatureParameter.Feature_Setting_Value", and
        /// without the argument it returns only "Feature_Setting_Value".
        /// </summary>
        public string FnFeatureSettingValue(bool includeTableName = false) { string name = "Feature_Setting_Value"; if (includeTableName) { name = "StandardFeatureParameter." + name; }; return name; }

    }

    [Serializable]
    [Utilities.DTO.Reflection.TableOrView(Constants.SchemaDef.TableOrViewName)]
    [NPoco.TableName(Constants.SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        [Utilities.DTO.Reflection.PrimaryKey][Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdGUID)][NPoco.Column(Constants.SchemaDef.FdGUID)]public Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardFeatureGUID)][NPoco.Column(Constants.SchemaDef.FdStandardFeatureGUID)]public Guid StandardFeatureGUID { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdSwitchFeatureCodeCustomFieldGUID)][NPoco.Column(Constants.SchemaDef.FdSwitchFeatureCodeCustomFieldGUID)]public Guid SwitchFeatureCodeCustomFieldGUID { get; set; }
        /// <summary>
        /// FeatureSettingValue is a string and the only property that can be null. The Guid
        /// properties hold Guid.Empty when unset.
        /// </summary>
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdFeatureSettingValue)][NPoco.Column(Constants.SchemaDef.FdFeatureSettingValue)]public string FeatureSettingValue { get; set; }

        /// <summary>
        /// The shallow copy shares the string with the source, which is harmless because strings
        /// are immutable.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
    }


    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.StandardFeatureGUID != second.StandardFeatureGUID) return false;
            if (first.SwitchFeatureCodeCustomFieldGUID != second.SwitchFeatureCodeCustomFieldGUID) return false;
            // The comparison is ordinal and case-sensitive, and null matches only null, so a null
            // value and an empty string count as different. Both arguments must be non-null.
            if (first.FeatureSettingValue != second.FeatureSettingValue) return false;
            return true;
        }
    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        new public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Returns a fresh helper on each call; nothing is cached here.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}   //end of namespace
