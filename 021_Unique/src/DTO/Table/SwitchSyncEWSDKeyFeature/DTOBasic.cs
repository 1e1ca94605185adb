using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.SwitchSyncEWSDKeyFeature
{
    /// <summary>
    /// Row of table SwitchSync_EWSD_KeyFeature. The attribute column names, SchemaName and
    /// SchemaDef all repeat the same strings and must change together. Because of ExplicitColumns,
    /// a property without a Column attribute is not mapped.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchSync_EWSD_KeyFeature"), TableName("SwitchSync_EWSD_KeyFeature"), NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// This is the primary key. IsMatch compares it, so only two copies of the same row can
        /// match.
        /// </summary>
        [DTOReflection.PrimaryKey, DTOReflection.Column("GUID"), NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [DTOReflection.Column("SwitchGUID"), NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }

        [DTOReflection.Column("DataSame"), NPoco.Column("DataSame")]
        public bool? DataSame { get; set; }

        [DTOReflection.Column("FKMName"), NPoco.Column("FKMName")]
        public string FKMName { get; set; }

        /// <summary>
        /// Declared as short, so it holds -32768 to 32767 and is never null.
        /// </summary>
        [DTOReflection.Column("ButtonNumber"), NPoco.Column("ButtonNumber")]
        public short ButtonNumber { get; set; }

        [DTOReflection.Column("Feature_Name"), NPoco.Column("Feature_Name")]
        public string FeatureName { get; set; }

        /// <summary>
        /// Activator and Indicator are bool?, so null, true and false are distinct. IsMatch counts
        /// null against false as a difference.
        /// </summary>
        [DTOReflection.Column("Activator"), NPoco.Column("Activator")]
        public bool? Activator { get; set; }

        [DTOReflection.Column("Indicator"), NPoco.Column("Indicator")]
        public bool? Indicator { get; set; }

        /// <summary>
        /// Makes a shallow copy. All properties are value types, nullables or strings, so changing
        /// the copy does not touch the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    // ------------------------------
    public class Compare
    {
        /// <summary>
        /// Compares every mapped property and returns false at the first difference. The order of
        /// the checks does not change the result. Passing null for either argument throws
        /// NullReferenceException. New properties must be added here as well.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) 
        {
            if (first.GUID != second.GUID) return false;

            if (first.SwitchGUID != second.SwitchGUID) return false;

            if (first.DataSame != second.DataSame) return false;

            // The comparison is ordinal and case-sensitive, so names that differ only in letter
            // case count as different.
            if (first.FKMName != second.FKMName) return false;

            if (first.ButtonNumber != second.ButtonNumber) return false;

            if (first.FeatureName != second.FeatureName) return false;

            if (first.Activator != second.Activator) return false;

            if (first.Indicator != second.Indicator) return false;

            return true;
        }
    }
    // ------------------------------


    public class SchemaName
    {
        /// <summary>table / view name</summary>
        public string TableOrViewName()
        {
            return "SwitchSync_EWSD_KeyFeature";
        }

        /// <summary>get schema name of field GUID; ex. "GUID" or "SwitchSync_EWSD_KeyFeature.GUID" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnGUID(bool includeTableName = false)
        {
            string schemaName = "GUID";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_KeyFeature" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field SwitchGUID; ex. "SwitchGUID" or "SwitchSync_EWSD_KeyFeature.SwitchGUID" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string schemaName = "SwitchGUID";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_KeyFeature" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field DataSame; ex. "DataSame" or "SwitchSync_EWSD_KeyFeature.DataSame" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnDataSame(bool includeTableName = false)
        {
            string schemaName = "DataSame";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_KeyFeature" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field FKMName; ex. "FKMName" or "SwitchSync_EWSD_KeyFeature.FKMName" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnFKMName(bool includeTableName = false)
        {
            // For example, FnFKMName(true) returns "SwitchSync_EWSD_KeyFeature.FKMName" with no
            // quoting.
            string schemaName = "FKMName";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_KeyFeature" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field ButtonNumber; ex. "ButtonNumber" or "SwitchSync_EWSD_KeyFeature.ButtonNumber" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnButtonNumber(bool includeTableName = false)
        {
            string schemaName = "ButtonNumber";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_KeyFeature" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field FeatureName; ex. "Feature_Name" or "SwitchSync_EWSD_KeyFeature.Feature_Name" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnFeatureName(bool includeTableName = false)
        {
            // The column name keeps its underscore while the property does not. FnFeatureName()
            // returns "Feature_Name".
            string schemaName = "Feature_Name";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_KeyFeature" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field Activator; ex. "Activator" or "SwitchSync_EWSD_KeyFeature.Activator" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnActivator(bool includeTableName = false)
        {
            string schemaName = "Activator";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_KeyFeature" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field Indicator; ex. "Indicator" or "SwitchSync_EWSD_KeyFeature.Indicator" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnIndicator(bool includeTableName = false)
        {
            string schemaName = "Indicator";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_KeyFeature" + "." + schemaName;
            }

            return schemaName;
        }
    }


    // ------------------------------
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call creates a new helper that binds DTOBasic to this namespace's SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
