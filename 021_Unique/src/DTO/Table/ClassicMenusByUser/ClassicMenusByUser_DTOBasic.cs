/*
 * Holds one row of the ClassicMenusByUser table: its own GUID key, a UserGUID and an optional
 * ShowClassic flag. Compare.IsMatch checks all three fields in that order and returns false at the
 * first difference.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.ClassicMenusByUser
{
    // Maps to the table [ClassicMenusByUser] in the database
    //
    // DTO definition for database table::  ClassicMenusByUser
    //
    #region DTOBasic definition

    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("ClassicMenusByUser")]
    [TableName("ClassicMenusByUser")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKeyAttribute]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("UserGUID")]
        [Unique.Lib.NPoco.Column("UserGUID")]
        public System.Guid UserGUID { get; set; }
        /// <summary>
        /// A nullable bool, so a row can hold no value here, which is distinct from false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ShowClassic")]
        [Unique.Lib.NPoco.Column("ShowClassic")]
        public bool? ShowClassic { get; set; }

        /// <summary>
        /// Shallow copy; all fields are value types, so the copy is fully independent.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    #endregion

    #region Comparison methods
    public class Compare
    {
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.UserGUID != second.UserGUID) return false;
            // This is a lifted comparison on bool?. Null against null matches, but null against
            // false does not. Both rows must be non-null.
            if (first.ShowClassic != second.ShowClassic) return false;
            return true;
        }
    }
    #endregion
}
