/*
 * Maps rows of the UserDisplayCustomization table onto DTOBasic, holding per-user display settings
 * for one field of one table under a display key. Each row is identified by UserGUID, DisplayKey,
 * Table_Name and Field_Name together, and carries visibility, position, an optional column width
 * and an optional hidden-in-search flag. SchemaName gives the column names, Compare checks two
 * rows field by field, and Query.GetHelper returns a helper typed on DTOBasic and SchemaName.
 */
#pragma warning disable 1591

using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.Data.Common;

namespace Unique.DTO.Table.UserDisplayCustomization 
{
    /* 
        HomeMade Class Generator.
        This auto-generated class is a wrapper for common DTO query selector.
        Feel free to use provided function and create your own wrapper without worry.
    */

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "UserDisplayCustomization";
        }

        public string FnUserGUID(bool includeTableName = false)
        {
            return includeTableName ? "UserDisplayCustomization.UserGUID" : "UserGUID";
        }
        public string FnDisplayKey(bool includeTableName = false)
        {
            return includeTableName ? "UserDisplayCustomization.DisplayKey" : "DisplayKey";
        }
        /// <summary>
        /// FnTableName returns the Table_Name column, not this table's name: FnTableName(true)
        /// gives "UserDisplayCustomization.Table_Name", while the table's own name comes from
        /// TableOrViewName.
        /// </summary>
        public string FnTableName(bool includeTableName = false)
        {
            return includeTableName ? "UserDisplayCustomization.Table_Name" : "Table_Name";
        }
        public string FnFieldName(bool includeTableName = false)
        {
            return includeTableName ? "UserDisplayCustomization.Field_Name" : "Field_Name";
        }
        public string FnVisible(bool includeTableName = false)
        {
            return includeTableName ? "UserDisplayCustomization.Visible" : "Visible";
        }
        public string FnPosition(bool includeTableName = false)
        {
            return includeTableName ? "UserDisplayCustomization.Position" : "Position";
        }
        public string FnColumnWidth(bool includeTableName = false)
        {
            return includeTableName ? "UserDisplayCustomization.Column_Width" : "Column_Width";
        }
        public string FnHiddenInSearch(bool includeTableName = false)
        {
            return includeTableName ? "UserDisplayCustomization.Hidden_In_Search" : "Hidden_In_Search";
        }
    }

    /// <summary>
    /// The composite key string lists DisplayKey, Field_Name, Table_Name, UserGUID, an order
    /// different from the properties, which run UserGUID, DisplayKey, Table_Name, Field_Name; all
    /// four carry PrimaryKeyAttribute. No GUIDField interface is implemented, since no single GUID
    /// column keys the row.
    /// </summary>
    [Unique.Lib.NPoco.TableName("UserDisplayCustomization")]
    [Unique.Lib.NPoco.PrimaryKey("DisplayKey,Field_Name,Table_Name,UserGUID")]
    [Unique.Lib.NPoco.ExplicitColumns]
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("UserDisplayCustomization")]
    public class DTOBasic : IDTOBase
    {
        [Unique.Lib.NPoco.Column("UserGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("UserGUID")]
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        public System.Guid UserGUID { get; set; }

        [Unique.Lib.NPoco.Column("DisplayKey")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("DisplayKey")]
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        public string DisplayKey { get; set; }

        [Unique.Lib.NPoco.Column("Table_Name")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Table_Name")]
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        public string TableName { get; set; }

        [Unique.Lib.NPoco.Column("Field_Name")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Field_Name")]
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        public string FieldName { get; set; }

        [Unique.Lib.NPoco.Column("Visible")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Visible")]
        public bool Visible { get; set; }

        [Unique.Lib.NPoco.Column("Position")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Position")]
        public int Position { get; set; }

        /// <summary>
        /// ColumnWidth and HiddenInSearch are nullable, so a row can leave them unset, whereas
        /// Visible and Position always hold a value, false and 0 in a new object.
        /// </summary>
        [Unique.Lib.NPoco.Column("Column_Width")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Column_Width")]
        public System.Nullable<int> ColumnWidth { get; set; }

        [Unique.Lib.NPoco.Column("Hidden_In_Search")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Hidden_In_Search")]
        public System.Nullable<bool> HiddenInSearch { get; set; }

        #region sub-class specific code
        /// <summary>
        /// Shallow copy; every field is a string or a value type, so the copy can be changed
        /// independently.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        /// <summary>
        /// Every column is compared. For the nullable fields, != treats two nulls as equal and a
        /// null against any value as different, so a ColumnWidth of null against 0 does not match.
        /// String keys compare case-sensitively, so "Name" and "name" differ.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.UserGUID != second.UserGUID) return false;
            if (first.DisplayKey != second.DisplayKey) return false;
            if (first.TableName != second.TableName) return false;
            if (first.FieldName != second.FieldName) return false;
            if (first.Visible != second.Visible) return false;
            if (first.Position != second.Position) return false;
            if (first.ColumnWidth != second.ColumnWidth) return false;
            if (first.HiddenInSearch != second.HiddenInSearch) return false;

            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
