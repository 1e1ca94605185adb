/*
 * Maps rows of the StandardFeature table to DTOBasic, where three nullable columns map to Guid?
 * and int? properties. SchemaDef holds the column names as constants for the attributes, and
 * SchemaName returns them from methods with an optional table prefix. Compare.IsMatch tests two
 * rows for full equality, and Query.GetHelper returns a helper typed on DTOBasic and SchemaName.
 * Some database column names contain underscores that the property names drop, so the Column
 * attributes are what join the two.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root;
using Unique.Utilities;
using Constants = Unique.DTO.Table.StandardFeature;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.StandardFeature
{
    public class SchemaDef //read only names
    {
        public const string TableOrViewName = "StandardFeature";

        public const string FdGUID = "GUID";
        public const string FdStandardSetDeviceGUID = "StandardSetDeviceGUID";
        public const string FdStandardButtonGUID = "StandardButtonGUID";
        public const string FdSwitchFeatureCodeGUID = "SwitchFeatureCodeGUID";
        /// <summary>
        /// The column names differ from the C# names here: the SwitchFeatureText property reads
        /// Switch_Feature_Text, and FeaturePosition reads Feature_Position.
        /// </summary>
        public const string FdSwitchFeatureText = "Switch_Feature_Text";
        public const string FdFeaturePosition = "Feature_Position";

    }

    public class SchemaName //read only names
    {
        public string TableOrViewName() { return "StandardFeature"; }
        public string FnGUID(bool includeTableName = false) { string name = "GUID"; if (includeTableName) { name = "StandardFeature." + name; }; return name; }
        public string FnStandardSetDeviceGUID(bool includeTableName = false) { string name = "StandardSetDeviceGUID"; if (includeTableName) { name = "StandardFeature." + name; }; return name; }
        public string FnStandardButtonGUID(bool includeTableName = false) { string name = "StandardButtonGUID"; if (includeTableName) { name = "StandardFeature." + name; }; return name; }
        public string FnSwitchFeatureCodeGUID(bool includeTableName = false) { string name = "SwitchFeatureCodeGUID"; if (includeTableName) { name = "StandardFeature." + name; }; return name; }
        /// <summary>
        /// FnSwitchFeatureText(true) gives "StandardFeature.Switch_Feature_Text", which is the
        /// database name and not the property name.
        /// </summary>
        public string FnSwitchFeatureText(bool includeTableName = false) { string name = "Switch_Feature_Text"; if (includeTableName) { name = "StandardFeature." + name; }; return name; }
        public string FnFeaturePosition(bool includeTableName = false) { string name = "Feature_Position"; if (includeTableName) { name = "StandardFeature." + name; }; return name; }

    }

    [Serializable]
    [Utilities.DTO.Reflection.TableOrView(Constants.SchemaDef.TableOrViewName)]
    [NPoco.TableName(Constants.SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField {
        [Utilities.DTO.Reflection.PrimaryKey][Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdGUID)][NPoco.Column(Constants.SchemaDef.FdGUID)]public Guid GUID { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardSetDeviceGUID)][NPoco.Column(Constants.SchemaDef.FdStandardSetDeviceGUID)]public Guid StandardSetDeviceGUID { get; set; }
        /// <summary>
        /// StandardButtonGUID and SwitchFeatureCodeGUID are nullable, so either one may be absent,
        /// while StandardSetDeviceGUID above always holds a value.
        /// </summary>
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdStandardButtonGUID)][NPoco.Column(Constants.SchemaDef.FdStandardButtonGUID)]public Guid? StandardButtonGUID { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdSwitchFeatureCodeGUID)][NPoco.Column(Constants.SchemaDef.FdSwitchFeatureCodeGUID)]public Guid? SwitchFeatureCodeGUID { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdSwitchFeatureText)][NPoco.Column(Constants.SchemaDef.FdSwitchFeatureText)]public string SwitchFeatureText { get; set; }
        [Utilities.DTO.Reflection.Column(Constants.SchemaDef.FdFeaturePosition)][NPoco.Column(Constants.SchemaDef.FdFeaturePosition)]public int? FeaturePosition { get; set; }

        /// <summary>
        /// A shallow copy is sufficient because Guid? and int? values are copied and strings are
        /// immutable.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }
    }


    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.StandardSetDeviceGUID != second.StandardSetDeviceGUID) return false;
            // Nullable comparisons are lifted: null equals null, but null differs from any value.
            // So FeaturePosition null against 0 is not a match, and neither is StandardButtonGUID
            // null against Guid.Empty.
            if (first.StandardButtonGUID != second.StandardButtonGUID) return false;
            if (first.SwitchFeatureCodeGUID != second.SwitchFeatureCodeGUID) return false;
            // The string comparison is ordinal and case-sensitive, so "Hold" and "hold" make the
            // rows differ.
            if (first.SwitchFeatureText != second.SwitchFeatureText) return false;
            if (first.FeaturePosition != second.FeaturePosition) return false;
            return true;
        }
    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        new public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}   //end of namespace
