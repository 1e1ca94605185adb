/*
 * Maps the SwitchWarmLineIndex table. SchemaDef and SchemaName give its table and column names,
 * DTOBasic holds one row bound to the columns through two sets of attributes, Compare tests two
 * rows field by field, and Query hands out a helper typed by the row class and the name builder.
 * GUID is marked as the key both by the reflection PrimaryKeyAttribute and by the class-level
 * NPoco PrimaryKey("GUID"), so both must name the same column.
 */
using System;
using System.Data.Common;

using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchWarmLineIndex
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SwitchWarmLineIndex";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdWarmLineIndex = "WarmLineIndex";
        public const string FdDestinationNumber = "DestinationNumber";
    } // class

    public class SchemaName
    {

        /// <summary>
        /// SwitchWarmLineIndex
        /// </summary>
        public string TableOrViewName() { return "SwitchWarmLineIndex"; }
        /// <summary>
        /// GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SwitchWarmLineIndex.SchemaDef.FdGUID;
            if (includeTableName)
            {
                // For example, FnGUID(true) returns "SwitchWarmLineIndex.GUID" and FnGUID()
                // returns "GUID".
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// SwitchGUID
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SwitchWarmLineIndex.SchemaDef.FdSwitchGUID;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// WarmLineIndex
        /// </summary>
        public string FnWarmLineIndex(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SwitchWarmLineIndex.SchemaDef.FdWarmLineIndex;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// DestinationNumber
        /// </summary>
        public string FnDestinationNumber(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SwitchWarmLineIndex.SchemaDef.FdDestinationNumber;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
    } // class

    // ===================================================================
    // DTO.SwitchWarmLineIndex.cs
    // ===================================================================
    /// <summary>
    /// SwitchWarmLineIndex<br />
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("SwitchWarmLineIndex")]
    [Unique.Lib.NPoco.TableName("SwitchWarmLineIndex")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic:
		Unique.CoreBase.DTO.IDTOBase
		,Unique.CoreBase.DTO.GUIDField
    {

        /// <summary>
        /// This is the key column. ExplicitColumns on the class makes NPoco map only properties
        /// that carry a Column attribute, so a new property needs both column attributes to be read
        /// and written.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public System.Guid SwitchGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("WarmLineIndex")]
        [Unique.Lib.NPoco.Column("WarmLineIndex")]
        public int WarmLineIndex { get; set; }
        /// <summary>
        /// This column is held as a double, unlike WarmLineIndex, which is an int.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DestinationNumber")]
        [Unique.Lib.NPoco.Column("DestinationNumber")]
        public double DestinationNumber { get; set; }

        /// <summary>
        /// Makes a shallow copy with MemberwiseClone. Every field here is a value type, so the copy
        /// shares nothing with the original.
        /// </summary>
        public DTOBasic Copy()
        {
			return (DTOBasic)MemberwiseClone();
        }
    } // class DTO

    // ===================================================================
    // Compare.SwitchWarmLineIndex.cs
    // ===================================================================
	public class Compare
	{
		public static bool IsMatch(
			DTOBasic first,
			DTOBasic second
		)
		{
			// Both arguments must be non-null, because the first property read dereferences them.
			// Fields are checked in declaration order, and the first difference returns false.
			if (first.GUID != second.GUID) return false;
			if (first.SwitchGUID != second.SwitchGUID) return false;
			if (first.WarmLineIndex != second.WarmLineIndex) return false;
			// This is a plain double comparison: 0.0 and -0.0 match, but a NaN value matches
			// nothing, not even another NaN.
			if (first.DestinationNumber != second.DestinationNumber) return false;
			return true;
		} // func
	} // class

    // ===================================================================
    // Query.SwitchWarmLineIndex.cs
    // ===================================================================
    /// <summary>
    /// Query of DTO.SwitchWarmLineIndex<br />
    /// </summary>
    [Serializable]
    public class Query: CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery typed with this namespace's DTOBasic and SchemaName on
        /// every call; nothing is cached between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    } // class
} // namespace
