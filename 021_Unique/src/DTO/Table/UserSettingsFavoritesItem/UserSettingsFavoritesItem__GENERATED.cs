/*
 * Describes the UserSettingsFavoritesItem table and gives a query entry point for it. SchemaDef
 * lists its eight column names as constants, and SchemaName returns them with an optional
 * "UserSettingsFavoritesItem." prefix. DTOBasic maps one row keyed on GUID, carrying a shortcut
 * type, a caption, an integer position, a target and notes. Compare.IsMatch checks two rows field
 * by field, DTOBasic.Copy clones one, and Query.GetHelper returns a table query typed on DTOBasic
 * and SchemaName.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.DTO.Table.UserSettingsFavoritesItem
{
    public partial class SchemaDef
    {
        /// <summary>
        /// These are database column names, and several differ from the property names:
        /// FdShortcutType is "Shortcut_Type" for ShortcutType, and FdLeftPosition is
        /// "Left_Position" for LeftPosition.
        /// </summary>
        public const string TableOrViewName = "UserSettingsFavoritesItem";
        public const string FdGUID = "GUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdShortcutType = "Shortcut_Type";
        public const string FdCaption = "Caption";
        public const string FdLeftPosition = "Left_Position";
        public const string FdTopPosition = "Top_Position";
        public const string FdTarget = "Target";
        public const string FdNotes = "Notes";
    }
    public partial class SchemaName
    {
        public string TableOrViewName()
        {
            return "UserSettingsFavoritesItem";
        }

        /// <summary>
        /// Prefixes the table name only when asked: FnGUID(true) gives
        /// "UserSettingsFavoritesItem.GUID", which keeps the column unambiguous in SQL that joins
        /// another table that also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var s = "GUID";
            if (includeTableName)
            {
                s = "UserSettingsFavoritesItem." + s;
            }
            return s;
        }

        public string FnUserGUID(bool includeTableName = false)
        {
            var s = "UserGUID";
            if (includeTableName)
            {
                s = "UserSettingsFavoritesItem." + s;
            }
            return s;
        }

        public string FnShortcutType(bool includeTableName = false)
        {
            var s = "Shortcut_Type";
            if (includeTableName)
            {
                s = "UserSettingsFavoritesItem." + s;
            }
            return s;
        }

        public string FnCaption(bool includeTableName = false)
        {
            var s = "Caption";
            if (includeTableName)
            {
                s = "UserSettingsFavoritesItem." + s;
            }
            return s;
        }

        /// <summary>
        /// FnLeftPosition and FnTopPosition return "Left_Position" and "Top_Position", optionally
        /// table-qualified in the same way as the other Fn methods.
        /// </summary>
        public string FnLeftPosition(bool includeTableName = false)
        {
            var s = "Left_Position";
            if (includeTableName)
            {
                s = "UserSettingsFavoritesItem." + s;
            }
            return s;
        }

        public string FnTopPosition(bool includeTableName = false)
        {
            var s = "Top_Position";
            if (includeTableName)
            {
                s = "UserSettingsFavoritesItem." + s;
            }
            return s;
        }

        public string FnTarget(bool includeTableName = false)
        {
            var s = "Target";
            if (includeTableName)
            {
                s = "UserSettingsFavoritesItem." + s;
            }
            return s;
        }

        public string FnNotes(bool includeTableName = false)
        {
            var s = "Notes";
            if (includeTableName)
            {
                s = "UserSettingsFavoritesItem." + s;
            }
            return s;
        }
    }
    [Serializable()]
    [TableOrView("UserSettingsFavoritesItem")]
    [TableName("UserSettingsFavoritesItem")]
    [Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is the only key in both attribute sets; no other property carries the PrimaryKey
        /// marker.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public Guid GUID
        {
            get;
            set;
        }
        /// <summary>
        /// UserGUID is nullable, so an item may carry no user. IsMatch treats two nulls as equal,
        /// and a null against a value as different.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
        [Lib.NPoco.Column("UserGUID")]
        public Guid? UserGUID
        {
            get;
            set;
        }
        /// <summary>
        /// ShortcutType is a byte, so it holds 0 to 255 and is 0 on a new object until it is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Shortcut_Type")]
        [Lib.NPoco.Column("Shortcut_Type")]
        public byte ShortcutType
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Caption")]
        [Lib.NPoco.Column("Caption")]
        public String Caption
        {
            get;
            set;
        }
        /// <summary>
        /// LeftPosition and TopPosition are non-nullable Int32 and default to 0, so a new item has
        /// position 0,0 until it is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Left_Position")]
        [Lib.NPoco.Column("Left_Position")]
        public Int32 LeftPosition
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Top_Position")]
        [Lib.NPoco.Column("Top_Position")]
        public Int32 TopPosition
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Target")]
        [Lib.NPoco.Column("Target")]
        public String Target
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Notes")]
        [Lib.NPoco.Column("Notes")]
        public String Notes
        {
            get;
            set;
        }
        /// <summary>
        /// Makes a shallow copy. The strings are immutable and the rest are value types, so
        /// changing the copy's properties does not reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }
    public partial class Compare
    {
        /// <summary>
        /// Checks the eight properties in declaration order and returns false at the first
        /// mismatch. Strings compare ordinally and case-sensitively, and neither argument may be
        /// null.
        /// </summary>
        public static bool IsMatch ( DTOBasic first, DTOBasic second )
        {
            if ( first.GUID != second.GUID ) return false;
            else if ( first.UserGUID != second.UserGUID ) return false;
            else if ( first.ShortcutType != second.ShortcutType ) return false;
            else if ( first.Caption != second.Caption ) return false;
            else if ( first.LeftPosition != second.LeftPosition ) return false;
            else if ( first.TopPosition != second.TopPosition ) return false;
            else if ( first.Target != second.Target ) return false;
            else if ( first.Notes != second.Notes ) return false;
            else return true;
        }
    }

    public partial class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new query object on each call; nothing is kept between calls.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
