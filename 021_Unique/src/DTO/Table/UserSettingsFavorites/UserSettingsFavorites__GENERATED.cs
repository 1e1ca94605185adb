/*
 * Describes the UserSettingsFavorites table and gives a query entry point for it. SchemaDef and
 * SchemaName supply its four column names, as constants and as optionally table-qualified strings,
 * and DTOBasic maps one row keyed on GUID alone. Compare.IsMatch, DTOBasic.Copy and
 * Query.GetHelper compare, copy and query those rows.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.DTO.Table.UserSettingsFavorites
{
    public partial class SchemaDef
    {
        public const string TableOrViewName = "UserSettingsFavorites";
        public const string FdGUID = "GUID";
        public const string FdUserGUID = "UserGUID";
        /// <summary>
        /// View_Style and Arrangement_Method map to the byte properties ViewStyle and
        /// ArrangementMethod, whose names drop the underscore.
        /// </summary>
        public const string FdViewStyle = "View_Style";
        public const string FdArrangementMethod = "Arrangement_Method";
    }
    public partial class SchemaName
    {
        public string TableOrViewName()
        {
            return "UserSettingsFavorites";
        }

        /// <summary>
        /// FnGUID(true) gives "UserSettingsFavorites.GUID"; without the flag it gives just "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var s = "GUID";
            if (includeTableName)
            {
                s = "UserSettingsFavorites." + s;
            }
            return s;
        }

        public string FnUserGUID(bool includeTableName = false)
        {
            var s = "UserGUID";
            if (includeTableName)
            {
                s = "UserSettingsFavorites." + s;
            }
            return s;
        }

        public string FnViewStyle(bool includeTableName = false)
        {
            var s = "View_Style";
            if (includeTableName)
            {
                s = "UserSettingsFavorites." + s;
            }
            return s;
        }

        public string FnArrangementMethod(bool includeTableName = false)
        {
            var s = "Arrangement_Method";
            if (includeTableName)
            {
                s = "UserSettingsFavorites." + s;
            }
            return s;
        }
    }
    [Serializable()]
    [TableOrView("UserSettingsFavorites")]
    [TableName("UserSettingsFavorites")]
    [Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Here GUID alone is the key in both attribute sets, unlike UserSettings, where the key is
        /// the setting name plus the user.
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
        /// UserGUID is a nullable Guid, so a row may have no user. In IsMatch, two nulls compare
        /// equal, and a null against any value compares unequal.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
        [Lib.NPoco.Column("UserGUID")]
        public Guid? UserGUID
        {
            get;
            set;
        }
        /// <summary>
        /// ViewStyle and ArrangementMethod are bytes, so they hold 0 to 255 and start at 0 on a new
        /// object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("View_Style")]
        [Lib.NPoco.Column("View_Style")]
        public byte ViewStyle
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Arrangement_Method")]
        [Lib.NPoco.Column("Arrangement_Method")]
        public byte ArrangementMethod
        {
            get;
            set;
        }
        /// <summary>
        /// Makes a shallow copy. All four properties are value types, so the copy shares nothing
        /// with the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }
    public partial class Compare
    {
        /// <summary>
        /// Compares the four properties in order and stops at the first difference. Both arguments
        /// must be non-null.
        /// </summary>
        public static bool IsMatch ( DTOBasic first, DTOBasic second )
        {
            if ( first.GUID != second.GUID ) return false;
            else if ( first.UserGUID != second.UserGUID ) return false;
            else if ( first.ViewStyle != second.ViewStyle ) return false;
            else if ( first.ArrangementMethod != second.ArrangementMethod ) return false;
            else return true;
        }
    }

    public partial class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new query object on each call, bound to this namespace's DTOBasic and
        /// SchemaName.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
