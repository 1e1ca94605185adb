/*
 * Maps the SystemBulkEdit table. SchemaDef lists its eleven column names, SchemaName returns each
 * name bare or with "SystemBulkEdit." in front, DTOBasic holds one row bound to those columns,
 * Compare reports whether two rows hold identical values, and Query gives a helper typed by the
 * row and name classes. Column and property names are spelled the same here. Adding a column means
 * updating SchemaDef, SchemaName, a DTOBasic property with both column attributes, and IsMatch
 * together.
 */
using System;
using System.Data.Common;

using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SystemBulkEdit
{
    public class SchemaDef
    {
        /// <summary>
        /// This same text is repeated as a literal in SchemaName.TableOrViewName() and in
        /// DTOBasic's TableOrView and TableName attributes.
        /// </summary>
        public const string TableOrViewName = "SystemBulkEdit";
        public const string FdGUID = "GUID";
        public const string FdFieldName = "FieldName";
        public const string FdNewKey = "NewKey";
        public const string FdNewValue = "NewValue";
        public const string FdMenuKey = "MenuKey";
        public const string FdTotalRecords = "TotalRecords";
        public const string FdUserGUID = "UserGUID";
        public const string FdRootGUID = "RootGUID";
        public const string FdStatus = "Status";
        public const string FdMenuData = "MenuData";
        public const string FdAdditionalInfo = "AdditionalInfo";
    } // class

    public class SchemaName
    {

        /// <summary>
        /// SystemBulkEdit
        /// </summary>
        public string TableOrViewName() { return "SystemBulkEdit"; }
        /// <summary>
        /// GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemBulkEdit.SchemaDef.FdGUID;
            if (includeTableName)
            {
                // FnGUID(true) returns "SystemBulkEdit.GUID"; FnGUID() returns "GUID".
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// FieldName
        /// </summary>
        public string FnFieldName(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemBulkEdit.SchemaDef.FdFieldName;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// NewKey
        /// </summary>
        public string FnNewKey(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemBulkEdit.SchemaDef.FdNewKey;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// NewValue
        /// </summary>
        public string FnNewValue(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemBulkEdit.SchemaDef.FdNewValue;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// MenuKey
        /// </summary>
        public string FnMenuKey(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemBulkEdit.SchemaDef.FdMenuKey;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// TotalRecords
        /// </summary>
        public string FnTotalRecords(bool includeTableName = false)
        {
            // FnTotalRecords(true) gives "SystemBulkEdit.TotalRecords". Like every other Fn
            // method, it reads nothing but its constant and the flag.
            var result = Unique.DTO.Table.SystemBulkEdit.SchemaDef.FdTotalRecords;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// UserGUID
        /// </summary>
        public string FnUserGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemBulkEdit.SchemaDef.FdUserGUID;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// RootGUID
        /// </summary>
        public string FnRootGUID(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemBulkEdit.SchemaDef.FdRootGUID;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// Status
        /// </summary>
        public string FnStatus(bool includeTableName = false)
        {
            // FnStatus(true) gives "SystemBulkEdit.Status", joined without quoting.
            var result = Unique.DTO.Table.SystemBulkEdit.SchemaDef.FdStatus;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// MenuData
        /// </summary>
        public string FnMenuData(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemBulkEdit.SchemaDef.FdMenuData;
            if (includeTableName)
            {
                result = TableOrViewName()
                + "."
                + result;
            }
            return result;
        }
        /// <summary>
        /// AdditionalInfo
        /// </summary>
        public string FnAdditionalInfo(bool includeTableName = false)
        {
            var result = Unique.DTO.Table.SystemBulkEdit.SchemaDef.FdAdditionalInfo;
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
    // DTO.SystemBulkEdit.cs
    // ===================================================================
    /// <summary>
    /// SystemBulkEdit<br />
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("SystemBulkEdit")]
    [Unique.Lib.NPoco.TableName("SystemBulkEdit")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic:
		Unique.CoreBase.DTO.IDTOBase
		,Unique.CoreBase.DTO.GUIDField
    {

        /// <summary>
        /// This is the key column. Under ExplicitColumns, NPoco maps only properties that carry a
        /// Column attribute, so a property without one is neither read nor written.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FieldName")]
        [Unique.Lib.NPoco.Column("FieldName")]
        public string FieldName { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("NewKey")]
        [Unique.Lib.NPoco.Column("NewKey")]
        public string NewKey { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("NewValue")]
        [Unique.Lib.NPoco.Column("NewValue")]
        public string NewValue { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("MenuKey")]
        [Unique.Lib.NPoco.Column("MenuKey")]
        public string MenuKey { get; set; }
        /// <summary>
        /// TotalRecords is a 32-bit int, so it cannot hold counts above 2,147,483,647.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("TotalRecords")]
        [Unique.Lib.NPoco.Column("TotalRecords")]
        public int TotalRecords { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("UserGUID")]
        [Unique.Lib.NPoco.Column("UserGUID")]
        public System.Guid UserGUID { get; set; }
        /// <summary>
        /// RootGUID is the only Nullable&lt;T&gt; property in this row. A fresh DTOBasic has null
        /// here but the default Guid in GUID and UserGUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("RootGUID")]
        [Unique.Lib.NPoco.Column("RootGUID")]
        public Nullable<System.Guid> RootGUID { get; set; }
        /// <summary>
        /// Status is a byte, which limits it to values from 0 to 255. This file gives no meaning to
        /// any particular value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Status")]
        [Unique.Lib.NPoco.Column("Status")]
        public byte Status { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("MenuData")]
        [Unique.Lib.NPoco.Column("MenuData")]
        public string MenuData { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("AdditionalInfo")]
        [Unique.Lib.NPoco.Column("AdditionalInfo")]
        public string AdditionalInfo { get; set; }

        /// <summary>
        /// This is a shallow copy. Every field is a value type or an immutable string, so changing
        /// the copy's properties never touches the original.
        /// </summary>
        public DTOBasic Copy()
        {
			return (DTOBasic)MemberwiseClone();
        }
    } // class DTO

    // ===================================================================
    // Compare.SystemBulkEdit.cs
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
			// String != compares content ordinally and with case, and two null strings match. The
			// same rule applies to NewKey, NewValue, MenuKey, MenuData and AdditionalInfo.
			if (first.FieldName != second.FieldName) return false;
			if (first.NewKey != second.NewKey) return false;
			if (first.NewValue != second.NewValue) return false;
			if (first.MenuKey != second.MenuKey) return false;
			if (first.TotalRecords != second.TotalRecords) return false;
			if (first.UserGUID != second.UserGUID) return false;
			// A nullable Guid comparison: two nulls match, but null never matches a value.
			if (first.RootGUID != second.RootGUID) return false;
			// A plain byte comparison, so status 1 and status 2 differ even where the two rows
			// agree on everything else.
			if (first.Status != second.Status) return false;
			if (first.MenuData != second.MenuData) return false;
			if (first.AdditionalInfo != second.AdditionalInfo) return false;
			// Reaching this line means all eleven fields matched.
			return true;
		} // func
	} // class

    // ===================================================================
    // Query.SystemBulkEdit.cs
    // ===================================================================
    /// <summary>
    /// Query of DTO.SystemBulkEdit<br />
    /// </summary>
    [Serializable]
    public class Query: CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery typed with this namespace's DTOBasic and SchemaName on
        /// each call; nothing is cached.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    } // class
} // namespace
