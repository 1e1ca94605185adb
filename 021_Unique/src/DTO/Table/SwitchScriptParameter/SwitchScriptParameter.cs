/*
 * Describes the SwitchScriptParameter table through column-name constants, a SchemaName class that
 * returns those names bare or table-qualified, a DTOBasic row type mapped by NPoco, a
 * field-by-field comparer, and a query entry point. A row is keyed by the pair ScriptGUID and
 * Parameter_Name, so a single ScriptGUID can appear on many rows as long as each has a different
 * parameter name. SchemaDef, DTOBasic's attributes and Compare all list the same thirteen columns,
 * so adding or renaming a column means changing all three together.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchScriptParameter
{
    /// <summary>
    /// These values match the Column and NPoco.Column attribute arguments on DTOBasic, but nothing
    /// links them, so they have to be kept equal by hand.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchScriptParameter";
        public const string FdScriptGUID = "ScriptGUID";
        public const string FdParameterName = "Parameter_Name";
        public const string FdSortPosition = "SortPosition";
        public const string FdIsOptional = "IsOptional";
        public const string FdIsByRef = "IsByRef";
        public const string FdIgnoreOnChange = "Ignore_On_Change";
        public const string FdDefaultValue = "DefaultValue";
        public const string FdDataType = "Data_Type";
        public const string FdRelatedCAIRSTable = "RelatedCAIRSTable";
        public const string FdRelatedCAIRSField = "RelatedCAIRSField";
        public const string FdNeedsOriginalValue = "Needs_Original_Value";
        public const string FdParameterDisplayName = "Parameter_Display_Name";
        public const string FdParameterHelp = "Parameter_Help";
    }
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// Gives "ScriptGUID" by default and "SwitchScriptParameter.ScriptGUID" when
        /// includeTableName is true.
        /// </summary>
        public string FnScriptGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdScriptGUID;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnParameterName(bool includeTableName = false)
        {
            var output = SchemaDef.FdParameterName;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnSortPosition(bool includeTableName = false)
        {
            var output = SchemaDef.FdSortPosition;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnIsOptional(bool includeTableName = false)
        {
            var output = SchemaDef.FdIsOptional;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnIsByRef(bool includeTableName = false)
        {
            var output = SchemaDef.FdIsByRef;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnIgnoreOnChange(bool includeTableName = false)
        {
            var output = SchemaDef.FdIgnoreOnChange;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnDefaultValue(bool includeTableName = false)
        {
            var output = SchemaDef.FdDefaultValue;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnDataType(bool includeTableName = false)
        {
            var output = SchemaDef.FdDataType;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnRelatedCAIRSTable(bool includeTableName = false)
        {
            var output = SchemaDef.FdRelatedCAIRSTable;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnRelatedCAIRSField(bool includeTableName = false)
        {
            var output = SchemaDef.FdRelatedCAIRSField;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnNeedsOriginalValue(bool includeTableName = false)
        {
            var output = SchemaDef.FdNeedsOriginalValue;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnParameterDisplayName(bool includeTableName = false)
        {
            var output = SchemaDef.FdParameterDisplayName;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }
        public string FnParameterHelp(bool includeTableName = false)
        {
            var output = SchemaDef.FdParameterHelp;
            if (includeTableName) { output = TableOrViewName() + "." + output; }
            return output;
        }

    }

    /// <summary>
    /// ExplicitColumns makes NPoco map only properties that carry NPoco.Column, so a new property
    /// without that attribute is left out of reads and writes. The composite key is a single
    /// comma-separated string of column names, not property names.
    /// </summary>
    [Serializable()]
    [TableOrView("SwitchScriptParameter")]
    [NPoco.TableName("SwitchScriptParameter")]
    [NPoco.PrimaryKey("Parameter_Name,ScriptGUID")]
    [NPoco.ExplicitColumns]

    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Both attributes name the same column; PrimaryKey marks this property as one half of the
        /// composite key, together with ParameterName.
        /// </summary>
        [PrimaryKey]
        [Column("ScriptGUID")]
        [NPoco.Column("ScriptGUID")]
        public Guid ScriptGUID { get; set; }
        [PrimaryKey]
        [Column("Parameter_Name")]
        [NPoco.Column("Parameter_Name")]
        public string ParameterName { get; set; }
        [Column("SortPosition")]
        [NPoco.Column("SortPosition")]
        public int SortPosition { get; set; }
        [Column("IsOptional")]
        [NPoco.Column("IsOptional")]
        public bool IsOptional { get; set; }
        [Column("IsByRef")]
        [NPoco.Column("IsByRef")]
        public bool IsByRef { get; set; }
        /// <summary>
        /// bool? can hold a database NULL separately from false; Compare treats null and false as
        /// different values.
        /// </summary>
        [Column("Ignore_On_Change")]
        [NPoco.Column("Ignore_On_Change")]
        public bool? IgnoreOnChange { get; set; }
        [Column("DefaultValue")]
        [NPoco.Column("DefaultValue")]
        public string DefaultValue { get; set; }
        [Column("Data_Type")]
        [NPoco.Column("Data_Type")]
        public string DataType { get; set; }
        [Column("RelatedCAIRSTable")]
        [NPoco.Column("RelatedCAIRSTable")]
        public string RelatedCAIRSTable { get; set; }
        [Column("RelatedCAIRSField")]
        [NPoco.Column("RelatedCAIRSField")]
        public string RelatedCAIRSField { get; set; }
        /// <summary>
        /// Also nullable; like IgnoreOnChange, two rows match here only when both are null or both
        /// hold the same bool.
        /// </summary>
        [Column("Needs_Original_Value")]
        [NPoco.Column("Needs_Original_Value")]
        public bool? NeedsOriginalValue { get; set; }
        [Column("Parameter_Display_Name")]
        [NPoco.Column("Parameter_Display_Name")]
        public string ParameterDisplayName { get; set; }
        [Column("Parameter_Help")]
        [NPoco.Column("Parameter_Help")]
        public string ParameterHelp { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Value fields are copied, and the string fields
        /// point to the same instances, which does no harm because strings cannot be changed in
        /// place.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Compare
    {

        /// <summary>
        /// Checks the columns in declaration order and returns false at the first difference, and
        /// true only when all thirteen columns are equal. Strings are compared by exact ordinal
        /// content, so "Int" and "int" differ, and null equals only null. Passing null for either
        /// argument throws a NullReferenceException on the first property read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.ScriptGUID != second.ScriptGUID) return false;

            else if (first.ParameterName != second.ParameterName) return false;

            else if (first.SortPosition != second.SortPosition) return false;

            else if (first.IsOptional != second.IsOptional) return false;

            else if (first.IsByRef != second.IsByRef) return false;

            else if (first.IgnoreOnChange != second.IgnoreOnChange) return false;

            else if (first.DefaultValue != second.DefaultValue) return false;

            else if (first.DataType != second.DataType) return false;

            else if (first.RelatedCAIRSTable != second.RelatedCAIRSTable) return false;

            else if (first.RelatedCAIRSField != second.RelatedCAIRSField) return false;

            else if (first.NeedsOriginalValue != second.NeedsOriginalValue) return false;

            else if (first.ParameterDisplayName != second.ParameterDisplayName) return false;

            else if (first.ParameterHelp != second.ParameterHelp) return false;

            else return true;
        }
    }

    /// <summary>
    /// GetHelper returns a new InstanceTableQuery on every call, with DTOBasic and this namespace's
    /// SchemaName as its type arguments.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
