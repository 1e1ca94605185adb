/*
 * Describes the SwitchScriptWorkFlowAssoc table, whose rows hold a WorkFlowGUID, a ScriptGUID, a
 * CancelScriptGUID, a Runtime and a Switch_Type under their own GUID key. SchemaDef holds the
 * column names, SchemaName returns them bare or prefixed with the table name, DTOBasic maps a row
 * through NPoco, Compare tests two rows field by field, and Query.GetHelper builds a typed query
 * helper. The same six columns appear in all three lists and have to be kept equal by hand.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchScriptWorkFlowAssoc
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchScriptWorkFlowAssoc";
        public const string FdGUID = "GUID";
        public const string FdRuntime = "Runtime";
        public const string FdWorkFlowGUID = "WorkFlowGUID";
        public const string FdScriptGUID = "ScriptGUID";
        public const string FdCancelScriptGUID = "CancelScriptGUID";
        /// <summary>
        /// The member is SwitchType but the column is "Switch_Type"; the SwitchScriptMain table
        /// spells its column "SwitchType" with no underscore.
        /// </summary>
        public const string FdSwitchType = "Switch_Type";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        public string FnGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdGUID;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnRuntime(bool includeTableName = false)
        {
            var output = SchemaDef.FdRuntime;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnWorkFlowGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdWorkFlowGUID;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnScriptGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdScriptGUID;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnCancelScriptGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdCancelScriptGUID;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnSwitchType(bool includeTableName = false)
        {
            var output = SchemaDef.FdSwitchType;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }

    }

    /// <summary>
    /// Keyed only by GUID. ExplicitColumns limits NPoco to the properties that carry NPoco.Column.
    /// </summary>
    [Serializable()]
    [TableOrView("SwitchScriptWorkFlowAssoc")]
    [NPoco.TableName("SwitchScriptWorkFlowAssoc")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]

    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// Plain int, so a row always carries a number here and never a database NULL.
        /// </summary>
        [Column("Runtime")]
        [NPoco.Column("Runtime")]
        public int Runtime { get; set; }
        [Column("WorkFlowGUID")]
        [NPoco.Column("WorkFlowGUID")]
        public Guid WorkFlowGUID { get; set; }
        [Column("ScriptGUID")]
        [NPoco.Column("ScriptGUID")]
        public Guid ScriptGUID { get; set; }
        /// <summary>
        /// The three reference Guids are value types and not nullable, so each row holds a value
        /// for every one of them.
        /// </summary>
        [Column("CancelScriptGUID")]
        [NPoco.Column("CancelScriptGUID")]
        public Guid CancelScriptGUID { get; set; }
        /// <summary>
        /// Stored as a byte, from 0 to 255.
        /// </summary>
        [Column("Switch_Type")]
        [NPoco.Column("Switch_Type")]
        public byte SwitchType { get; set; }

        /// <summary>
        /// MemberwiseClone copies every field here by value, because all the properties are Guid,
        /// int or byte.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Compare
    {

        /// <summary>
        /// Returns false at the first of the six columns that differs and true only when all are
        /// equal. A null argument throws a NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;

            else if (first.Runtime != second.Runtime) return false;

            else if (first.WorkFlowGUID != second.WorkFlowGUID) return false;

            else if (first.ScriptGUID != second.ScriptGUID) return false;

            else if (first.CancelScriptGUID != second.CancelScriptGUID) return false;

            else if (first.SwitchType != second.SwitchType) return false;

            else return true;
        }
    }

    /// <summary>
    /// Returns a new InstanceTableQuery on each call, typed by DTOBasic and this namespace's
    /// SchemaName.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
