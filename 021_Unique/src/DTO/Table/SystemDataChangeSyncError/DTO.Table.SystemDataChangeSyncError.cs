/*
 * Maps the SystemDataChangeSyncError table. SchemaName returns its column names, either bare or
 * with "SystemDataChangeSyncError." in front, reading each name from this namespace's SchemaDef
 * constants. DTOBasic holds one row, Compare checks two rows field by field, and Query gives a
 * typed helper. SchemaName returns the table name as a literal but takes every column name from
 * SchemaDef, so renaming a column happens in SchemaDef.
 */
using System;
using System.Data.Common;

using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SystemDataChangeSyncError
{
    /// <summary>
    /// Each Fn method here has no state of its own and depends only on its SchemaDef constant and
    /// the includeTableName flag.
    /// </summary>
    public class SchemaName
    {

        /// <summary>
        /// SystemDataChangeSyncError
        /// </summary>
        public string TableOrViewName() { return "SystemDataChangeSyncError"; }
        /// <summary>
        /// GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemDataChangeSyncError.SchemaDef.FdGUID;
            if (includeTableName)
            {
                // FnGUID(true) returns "SystemDataChangeSyncError.GUID".
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// SystemDataChangeGUID
        /// </summary>
        public string FnSystemDataChangeGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemDataChangeSyncError.SchemaDef.FdSystemDataChangeGUID;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Error_Date_and_Time
        /// </summary>
        public string FnErrorDateandTime(bool includeTableName = false)
        {
            // Returns the value of SchemaDef.FdErrorDateandTime, not the property name
            // ErrorDateandTime.
            var result = Unique.DTO.Table.SystemDataChangeSyncError.SchemaDef.FdErrorDateandTime;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Is_Critical_Failure
        /// </summary>
        public string FnIsCriticalFailure(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemDataChangeSyncError.SchemaDef.FdIsCriticalFailure;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// ServiceExceptionLogGUID
        /// </summary>
        public string FnServiceExceptionLogGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemDataChangeSyncError.SchemaDef.FdServiceExceptionLogGUID;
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
    // DTO.SystemDataChangeSyncError.cs
    // ===================================================================
    /// <summary>
    /// SystemDataChangeSyncError<br />
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("SystemDataChangeSyncError")]
    [Unique.Lib.NPoco.TableName("SystemDataChangeSyncError")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic:
		Unique.CoreBase.DTO.IDTOBase
		,Unique.CoreBase.DTO.GUIDField
    {

        /// <summary>
        /// This is the key column. Under ExplicitColumns, only properties with a Column attribute
        /// are mapped, so a new property needs both attributes.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SystemDataChangeGUID")]
        [Unique.Lib.NPoco.Column("SystemDataChangeGUID")]
        public System.Guid SystemDataChangeGUID { get; set; }
        /// <summary>
        /// The attribute text Error_Date_and_Time, with a lower-case "and", differs from the
        /// property name, and the attribute text decides which column is used.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Error_Date_and_Time")]
        [Unique.Lib.NPoco.Column("Error_Date_and_Time")]
        public System.DateTime ErrorDateandTime { get; set; }
        /// <summary>
        /// A non-nullable bool, so a fresh DTOBasic reads false here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Is_Critical_Failure")]
        [Unique.Lib.NPoco.Column("Is_Critical_Failure")]
        public bool IsCriticalFailure { get; set; }
        /// <summary>
        /// A non-nullable Guid, so this class cannot hold null for this column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ServiceExceptionLogGUID")]
        [Unique.Lib.NPoco.Column("ServiceExceptionLogGUID")]
        public System.Guid ServiceExceptionLogGUID { get; set; }

        /// <summary>
        /// A shallow copy. Every field is a value type, so the copy is independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
			return (DTOBasic)MemberwiseClone();
        }
    } // class DTO

    // ===================================================================
    // Compare.SystemDataChangeSyncError.cs
    // ===================================================================
	public class Compare
	{
		public static bool IsMatch(
			DTOBasic first,
			DTOBasic second
		)
		{
			// Both arguments must be non-null. The checks run in field order and return at the
			// first difference.
			if (first.GUID != second.GUID) return false;
			if (first.SystemDataChangeGUID != second.SystemDataChangeGUID) return false;
			// DateTime != compares only ticks, so values that differ only in Kind count as equal.
			if (first.ErrorDateandTime != second.ErrorDateandTime) return false;
			if (first.IsCriticalFailure != second.IsCriticalFailure) return false;
			if (first.ServiceExceptionLogGUID != second.ServiceExceptionLogGUID) return false;
			// Reaching this line means all five fields matched.
			return true;
		} // func
	} // class

    // ===================================================================
    // Query.SystemDataChangeSyncError.cs
    // ===================================================================
    /// <summary>
    /// Query of DTO.SystemDataChangeSyncError<br />
    /// </summary>
    [Serializable]
    public class Query: CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Returns a new InstanceTableQuery typed with this namespace's DTOBasic and SchemaName
            // on each call; nothing is cached.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    } // class
} // namespace
