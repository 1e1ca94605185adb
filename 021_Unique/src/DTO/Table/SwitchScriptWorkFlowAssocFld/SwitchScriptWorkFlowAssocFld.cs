/*
 * Describes the SwitchScriptWorkFlowAssocFld table, keyed by the pair ScriptWorkFlowGUID and
 * Script_Parameter_SortPosition, which stores a CAIRS table name and a field name for each pair.
 * SchemaDef holds the four column names, SchemaName returns them bare or table-qualified, DTOBasic
 * maps a row through NPoco, Compare tests two rows field by field, and Query.GetHelper supplies a
 * typed query helper.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchScriptWorkFlowAssocFld
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchScriptWorkFlowAssocFld";
        public const string FdScriptWorkFlowGUID = "ScriptWorkFlowGUID";
        public const string FdScriptParameterSortPosition = "Script_Parameter_SortPosition";
        public const string FdCAIRSTableName = "CAIRS_Table_Name";
        public const string FdCAIRSFieldName = "CAIRS_Field_Name";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// Returns "SwitchScriptWorkFlowAssocFld.ScriptWorkFlowGUID" when includeTableName is true.
        /// </summary>
        public string FnScriptWorkFlowGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdScriptWorkFlowGUID;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnScriptParameterSortPosition(bool includeTableName = false)
        {
            var output = SchemaDef.FdScriptParameterSortPosition;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnCAIRSTableName(bool includeTableName = false)
        {
            var output = SchemaDef.FdCAIRSTableName;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnCAIRSFieldName(bool includeTableName = false)
        {
            var output = SchemaDef.FdCAIRSFieldName;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }

    }

    /// <summary>
    /// The composite key lists Script_Parameter_SortPosition first, then ScriptWorkFlowGUID, as
    /// column names in one comma-separated string.
    /// </summary>
    [Serializable()]
    [TableOrView("SwitchScriptWorkFlowAssocFld")]
    [NPoco.TableName("SwitchScriptWorkFlowAssocFld")]
    [NPoco.PrimaryKey("Script_Parameter_SortPosition,ScriptWorkFlowGUID")]
    [NPoco.ExplicitColumns]

    public class DTOBasic : IDTOBase
    {
        [PrimaryKey]
        [Column("ScriptWorkFlowGUID")]
        [NPoco.Column("ScriptWorkFlowGUID")]
        public Guid ScriptWorkFlowGUID { get; set; }
        /// <summary>
        /// Second half of the composite key, so a single ScriptWorkFlowGUID can have one row for
        /// each distinct sort position.
        /// </summary>
        [PrimaryKey]
        [Column("Script_Parameter_SortPosition")]
        [NPoco.Column("Script_Parameter_SortPosition")]
        public int ScriptParameterSortPosition { get; set; }
        [Column("CAIRS_Table_Name")]
        [NPoco.Column("CAIRS_Table_Name")]
        public string CAIRSTableName { get; set; }
        [Column("CAIRS_Field_Name")]
        [NPoco.Column("CAIRS_Field_Name")]
        public string CAIRSFieldName { get; set; }

        /// <summary>
        /// Shallow copy; the two string fields share instances that cannot be changed.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Compare
    {

        /// <summary>
        /// Compares the two key columns first and then the names as exact, case-sensitive strings,
        /// returning false at the first difference. A null argument throws a
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.ScriptWorkFlowGUID != second.ScriptWorkFlowGUID) return false;

            else if (first.ScriptParameterSortPosition != second.ScriptParameterSortPosition) return false;

            else if (first.CAIRSTableName != second.CAIRSTableName) return false;

            else if (first.CAIRSFieldName != second.CAIRSFieldName) return false;

            else return true;
        }
    }

    /// <summary>
    /// Each call returns a new InstanceTableQuery typed by DTOBasic and SchemaName.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
