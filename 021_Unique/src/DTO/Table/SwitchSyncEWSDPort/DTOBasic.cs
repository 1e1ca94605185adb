using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.SwitchSyncEWSDPort
{
    /// <summary>
    /// Row of table SwitchSync_EWSD_Port. Each column name is written three times: in the
    /// DTOReflection attribute, in the NPoco attribute and in SchemaName. A rename must change all
    /// three. ExplicitColumns makes NPoco map only the properties that carry a Column attribute.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchSync_EWSD_Port"), TableName("SwitchSync_EWSD_Port"), NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is the primary key for both attribute sets. IsMatch also compares it, so two rows
        /// with equal data but different keys never match.
        /// </summary>
        [DTOReflection.PrimaryKey, DTOReflection.Column("GUID"), NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [DTOReflection.Column("SwitchGUID"), NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }

        /// <summary>
        /// This is nullable, so it has three states. IsMatch treats null as different from both
        /// true and false.
        /// </summary>
        [DTOReflection.Column("DataSame"), NPoco.Column("DataSame")]
        public bool? DataSame { get; set; }

        [DTOReflection.Column("Port_Name"), NPoco.Column("Port_Name")]
        public string PortName { get; set; }

        [DTOReflection.Column("Card_Type"), NPoco.Column("Card_Type")]
        public byte? CardType { get; set; }

        [DTOReflection.Column("Card_Name"), NPoco.Column("Card_Name")]
        public string CardName { get; set; }

        /// <summary>
        /// This is not nullable, so a new record holds 0 here rather than null.
        /// </summary>
        [DTOReflection.Column("Multi_Mode_Service_Type"), NPoco.Column("Multi_Mode_Service_Type")]
        public byte MultiModeServiceType { get; set; }

        /// <summary>
        /// Makes a shallow copy. Every property is a value type, a nullable or a string, so setting
        /// a property on the copy leaves the original unchanged.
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
        /// Returns true only when every mapped property is equal. Both arguments must be non-null,
        /// or the first property access throws NullReferenceException. A property added to DTOBasic
        /// must also be checked here, or differences in it go unnoticed.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) 
        {
            if (first.GUID != second.GUID) return false;

            if (first.SwitchGUID != second.SwitchGUID) return false;

            if (first.DataSame != second.DataSame) return false;

            // String != compares ordinally and is case-sensitive. "A1" and "a1" do not match, and
            // a null name does not match a non-null one.
            if (first.PortName != second.PortName) return false;

            if (first.CardType != second.CardType) return false;

            if (first.CardName != second.CardName) return false;

            if (first.MultiModeServiceType != second.MultiModeServiceType) return false;

            return true;
        }
    }
    // ------------------------------


    public class SchemaName
    {
        /// <summary>table / view name</summary>
        public string TableOrViewName()
        {
            return "SwitchSync_EWSD_Port";
        }

        /// <summary>get schema name of field GUID; ex. "GUID" or "SwitchSync_EWSD_Port.GUID" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnGUID(bool includeTableName = false)
        {
            string schemaName = "GUID";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_Port" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field SwitchGUID; ex. "SwitchGUID" or "SwitchSync_EWSD_Port.SwitchGUID" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            string schemaName = "SwitchGUID";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_Port" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field DataSame; ex. "DataSame" or "SwitchSync_EWSD_Port.DataSame" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnDataSame(bool includeTableName = false)
        {
            string schemaName = "DataSame";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_Port" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field PortName; ex. "Port_Name" or "SwitchSync_EWSD_Port.Port_Name" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnPortName(bool includeTableName = false)
        {
            // The result is not quoted or bracketed. For example, FnPortName(true) returns
            // "SwitchSync_EWSD_Port.Port_Name".
            string schemaName = "Port_Name";

            if (includeTableName)
            {
                // The table name is repeated as a literal in every method. It must stay equal to
                // the TableOrView and TableName attributes.
                schemaName = "SwitchSync_EWSD_Port" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field CardType; ex. "Card_Type" or "SwitchSync_EWSD_Port.Card_Type" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnCardType(bool includeTableName = false)
        {
            string schemaName = "Card_Type";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_Port" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field CardName; ex. "Card_Name" or "SwitchSync_EWSD_Port.Card_Name" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnCardName(bool includeTableName = false)
        {
            string schemaName = "Card_Name";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_Port" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field MultiModeServiceType; ex. "Multi_Mode_Service_Type" or "SwitchSync_EWSD_Port.Multi_Mode_Service_Type" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnMultiModeServiceType(bool includeTableName = false)
        {
            string schemaName = "Multi_Mode_Service_Type";

            if (includeTableName)
            {
                schemaName = "SwitchSync_EWSD_Port" + "." + schemaName;
            }

            return schemaName;
        }
    }


    // ------------------------------
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call returns a new helper that pairs DTOBasic with SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
