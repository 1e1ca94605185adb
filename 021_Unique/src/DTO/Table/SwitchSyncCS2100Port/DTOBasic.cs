using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.SwitchSyncCS2100Port
{
    /// <summary>
    /// Row of table SwitchSync_CS2100_Port. It has the same columns as SwitchSync_EWSD_Port except
    /// Multi_Mode_Service_Type. The attribute names, SchemaName and SchemaDef repeat each column
    /// name and must change together.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchSync_CS2100_Port"), TableName("SwitchSync_CS2100_Port"), NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// This is the primary key. IsMatch includes it, so rows with different keys never match.
        /// </summary>
        [DTOReflection.PrimaryKey, DTOReflection.Column("GUID"), NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [DTOReflection.Column("SwitchGUID"), NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }

        /// <summary>
        /// This is nullable. Null and false are treated as different values by IsMatch.
        /// </summary>
        [DTOReflection.Column("DataSame"), NPoco.Column("DataSame")]
        public bool? DataSame { get; set; }

        [DTOReflection.Column("Port_Name"), NPoco.Column("Port_Name")]
        public string PortName { get; set; }

        /// <summary>
        /// This holds 0 to 255 or null. IsMatch treats null as unequal to 0.
        /// </summary>
        [DTOReflection.Column("Card_Type"), NPoco.Column("Card_Type")]
        public byte? CardType { get; set; }

        [DTOReflection.Column("Card_Name"), NPoco.Column("Card_Name")]
        public string CardName { get; set; }

        /// <summary>
        /// Makes a shallow copy. Every property is a value type, a nullable or a string, so changes
        /// to the copy do not reach the original.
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
        /// Returns true only when all six mapped properties are equal. A null argument throws
        /// NullReferenceException. Properties added to DTOBasic must be added here too.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) 
        {
            if (first.GUID != second.GUID) return false;

            if (first.SwitchGUID != second.SwitchGUID) return false;

            if (first.DataSame != second.DataSame) return false;

            // The comparison is ordinal and case-sensitive, and a null name does not match a
            // non-null one.
            if (first.PortName != second.PortName) return false;

            if (first.CardType != second.CardType) return false;

            if (first.CardName != second.CardName) return false;

            return true;
        }
    }
    // ------------------------------


    public class SchemaName
    {
        /// <summary>table / view name</summary>
        public string TableOrViewName()
        {
            return "SwitchSync_CS2100_Port";
        }

        /// <summary>get schema name of field GUID; ex. "GUID" or "SwitchSync_CS2100_Port.GUID" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnGUID(bool includeTableName = false)
        {
            string schemaName = "GUID";

            if (includeTableName)
            {
                schemaName = "SwitchSync_CS2100_Port" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field SwitchGUID; ex. "SwitchGUID" or "SwitchSync_CS2100_Port.SwitchGUID" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string schemaName = "SwitchGUID";

            if (includeTableName)
            {
                schemaName = "SwitchSync_CS2100_Port" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field DataSame; ex. "DataSame" or "SwitchSync_CS2100_Port.DataSame" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnDataSame(bool includeTableName = false)
        {
            string schemaName = "DataSame";

            if (includeTableName)
            {
                schemaName = "SwitchSync_CS2100_Port" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field PortName; ex. "Port_Name" or "SwitchSync_CS2100_Port.Port_Name" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnPortName(bool includeTableName = false)
        {
            // For example, FnPortName(true) returns "SwitchSync_CS2100_Port.Port_Name" with no
            // quoting.
            string schemaName = "Port_Name";

            if (includeTableName)
            {
                schemaName = "SwitchSync_CS2100_Port" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field CardType; ex. "Card_Type" or "SwitchSync_CS2100_Port.Card_Type" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnCardType(bool includeTableName = false)
        {
            string schemaName = "Card_Type";

            if (includeTableName)
            {
                schemaName = "SwitchSync_CS2100_Port" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field CardName; ex. "Card_Name" or "SwitchSync_CS2100_Port.Card_Name" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnCardName(bool includeTableName = false)
        {
            string schemaName = "Card_Name";

            if (includeTableName)
            {
                schemaName = "SwitchSync_CS2100_Port" + "." + schemaName;
            }

            return schemaName;
        }
    }


    // ------------------------------
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call returns a new helper that binds DTOBasic to SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
