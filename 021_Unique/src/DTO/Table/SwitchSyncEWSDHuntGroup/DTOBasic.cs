using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.SwitchSyncEWSDHuntGroup
{
    /// <summary>
    /// Row of table SwitchSync_EWSD_HuntGroup. Column names appear in both attribute sets, in
    /// SchemaName and in SchemaDef, and all must agree. ExplicitColumns limits NPoco to the
    /// attributed properties.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchSync_EWSD_HuntGroup"), TableName("SwitchSync_EWSD_HuntGroup"), NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// This is the primary key. It is also compared in IsMatch, so rows with different keys
        /// never match even when every other value is equal.
        /// </summary>
        [DTOReflection.PrimaryKey, DTOReflection.Column("GUID"), NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [DTOReflection.Column("SwitchGUID"), NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }

        /// <summary>
        /// This is nullable. IsMatch treats null as unequal to both true and false.
        /// </summary>
        [DTOReflection.Column("DataSame"), NPoco.Column("DataSame")]
        public bool? DataSame { get; set; }

        [DTOReflection.Column("Hunt_Group_Name"), NPoco.Column("Hunt_Group_Name")]
        public string HuntGroupName { get; set; }

        /// <summary>
        /// This is a non-nullable int, so an unset record carries 0.
        /// </summary>
        [DTOReflection.Column("Position"), NPoco.Column("Position")]
        public int Position { get; set; }

        [DTOReflection.Column("Directory_Number"), NPoco.Column("Directory_Number")]
        public string DirectoryNumber { get; set; }

        [DTOReflection.Column("Port_Name"), NPoco.Column("Port_Name")]
        public string PortName { get; set; }

        [DTOReflection.Column("Notes"), NPoco.Column("Notes")]
        public string Notes { get; set; }

        /// <summary>
        /// Makes a shallow copy. The properties are value types, nullables and strings, so
        /// assigning on the copy leaves the original as it was.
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
        /// Returns true only if all eight mapped properties are equal. Either argument being null
        /// throws NullReferenceException. A property added to DTOBasic needs its own check here.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) 
        {
            if (first.GUID != second.GUID) return false;

            if (first.SwitchGUID != second.SwitchGUID) return false;

            if (first.DataSame != second.DataSame) return false;

            if (first.HuntGroupName != second.HuntGroupName) return false;

            if (first.Position != second.Position) return false;

            // Strings compare ordinally and case-sensitively. The same digits written with
            // different spacing or punctuation count as a mismatch.
            if (first.DirectoryNumber != second.DirectoryNumber) return false;

            if (first.PortName != second.PortName) return false;

            // Notes is compared too, so two rows that differ only in Notes do not match.
            if (first.Notes != second.Notes) return false;

            return true;
        }
    }
    // ------------------------------


    public class SchemaName
    {
        /// <summary>table / view name</summary>
        public string TableOrViewName()
        {
            return "SwitchSync_EWSD_HuntGroup";
        }

        /// <summary>get schema name of field GUID; ex. "GUID" or "SwitchSync_EWSD_HuntGroup.GUID" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnGUID(bool includeTableName = false)
        {
            string schemaName = "GUID";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_HuntGroup" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field SwitchGUID; ex. "SwitchGUID" or "SwitchSync_EWSD_HuntGroup.SwitchGUID" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string schemaName = "SwitchGUID";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_HuntGroup" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field DataSame; ex. "DataSame" or "SwitchSync_EWSD_HuntGroup.DataSame" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnDataSame(bool includeTableName = false)
        {
            string schemaName = "DataSame";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_HuntGroup" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field HuntGroupName; ex. "Hunt_Group_Name" or "SwitchSync_EWSD_HuntGroup.Hunt_Group_Name" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnHuntGroupName(bool includeTableName = false)
        {
            // For example, FnHuntGroupName(true) returns
            // "SwitchSync_EWSD_HuntGroup.Hunt_Group_Name" with no quoting.
            string schemaName = "Hunt_Group_Name";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_HuntGroup" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field Position; ex. "Position" or "SwitchSync_EWSD_HuntGroup.Position" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnPosition(bool includeTableName = false)
        {
            string schemaName = "Position";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_HuntGroup" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field DirectoryNumber; ex. "Directory_Number" or "SwitchSync_EWSD_HuntGroup.Directory_Number" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnDirectoryNumber(bool includeTableName = false)
        {
            string schemaName = "Directory_Number";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_HuntGroup" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field PortName; ex. "Port_Name" or "SwitchSync_EWSD_HuntGroup.Port_Name" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnPortName(bool includeTableName = false)
        {
            string schemaName = "Port_Name";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_HuntGroup" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field Notes; ex. "Notes" or "SwitchSync_EWSD_HuntGroup.Notes" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnNotes(bool includeTableName = false)
        {
            string schemaName = "Notes";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_HuntGroup" + "." + schemaName;
            }

            return schemaName;
        }
    }


    // ------------------------------
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call creates a new helper that pairs DTOBasic with SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
