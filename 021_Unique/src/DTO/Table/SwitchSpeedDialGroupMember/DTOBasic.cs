using System;

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.SwitchSpeedDialGroupMember
{
    /// <summary>
    /// Row of table SwitchSpeedDialGroupMember. Column names are repeated in both attribute sets,
    /// in SchemaName and in SchemaDef, and must stay equal.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchSpeedDialGroupMember"), TableName("SwitchSpeedDialGroupMember"), NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [DTOReflection.PrimaryKey, DTOReflection.Column("GUID"), NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// This is a non-nullable Guid, so an unset record holds Guid.Empty.
        /// </summary>
        [DTOReflection.Column("SwitchSpeedDialGroupGUID"), NPoco.Column("SwitchSpeedDialGroupGUID")]
        public Guid SwitchSpeedDialGroupGUID { get; set; }

        /// <summary>
        /// Declared as byte, so the range is 0 to 255 and it is never null.
        /// </summary>
        [DTOReflection.Column("Position"), NPoco.Column("Position")]
        public byte Position { get; set; }

        [DTOReflection.Column("Number"), NPoco.Column("Number")]
        public string Number { get; set; }

        [DTOReflection.Column("Name"), NPoco.Column("Name")]
        public string Name { get; set; }

        /// <summary>
        /// Makes a shallow copy. The properties are Guids, a byte and strings, so edits to the copy
        /// leave the original alone.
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
        /// Returns true only when all five mapped properties are equal. Either argument being null
        /// throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second) 
        {
            if (first.GUID != second.GUID) return false;

            if (first.SwitchSpeedDialGroupGUID != second.SwitchSpeedDialGroupGUID) return false;

            if (first.Position != second.Position) return false;

            // The comparison is ordinal and case-sensitive. A null Number does not match a
            // non-null one.
            if (first.Number != second.Number) return false;

            if (first.Name != second.Name) return false;

            return true;
        }
    }
    // ------------------------------


    public class SchemaName
    {
        /// <summary>table / view name</summary>
        public string TableOrViewName()
        {
            return "SwitchSpeedDialGroupMember";
        }

        /// <summary>get schema name of field GUID; ex. "GUID" or "SwitchSpeedDialGroupMember.GUID" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnGUID(bool includeTableName = false)
        {
            string schemaName = "GUID";

            if (includeTableName)
            {
                schemaName = "SwitchSpeedDialGroupMember" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field SwitchSpeedDialGroupGUID; ex. "SwitchSpeedDialGroupGUID" or "SwitchSpeedDialGroupMember.SwitchSpeedDialGroupGUID" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnSwitchSpeedDialGroupGUID(bool includeTableName = false)
        {
            string schemaName = "SwitchSpeedDialGroupGUID";

            if (includeTableName)
            {
                schemaName = "SwitchSpeedDialGroupMember" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field Position; ex. "Position" or "SwitchSpeedDialGroupMember.Position" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnPosition(bool includeTableName = false)
        {
            // For example, FnPosition(true) returns "SwitchSpeedDialGroupMember.Position" with no
            // quoting.
            string schemaName = "Position";

            if (includeTableName)
            {
                schemaName = "SwitchSpeedDialGroupMember" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field Number; ex. "Number" or "SwitchSpeedDialGroupMember.Number" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnNumber(bool includeTableName = false)
        {
            string schemaName = "Number";

            if (includeTableName)
            {
                schemaName = "SwitchSpeedDialGroupMember" + "." + schemaName;
            }

            return schemaName;
        }

        /// <summary>get schema name of field Name; ex. "Name" or "SwitchSpeedDialGroupMember.Name" </summary>
        /// <param name="includeTableName">true  = Append table/view name to output schema name</param>
        /// <param name="includeTableName">false = just field name</param>
        public string FnName(bool includeTableName = false)
        {
            string schemaName = "Name";

            if (includeTableName)
            {
                schemaName = "SwitchSpeedDialGroupMember" + "." + schemaName;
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
