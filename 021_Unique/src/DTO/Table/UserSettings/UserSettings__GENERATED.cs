/*
 * Describes the UserSettings table in three ways and gives a query entry point for it. SchemaDef
 * holds the table and column names as constants, and SchemaName returns the same names from
 * instance methods, optionally prefixed with the table name. DTOBasic is one row, mapped column by
 * column through two parallel attribute sets and keyed on the setting name together with the user.
 * Compare.IsMatch compares rows by value and DTOBasic.Copy copies them shallowly. Query.GetHelper
 * hands out a table query typed on DTOBasic and SchemaName, so the column strings in SchemaDef,
 * SchemaName and the attributes have to stay identical.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities;

namespace Unique.DTO.Table.UserSettings
{
    public partial class SchemaDef
    {
        /// <summary>
        /// These are the column names as the database spells them, which differ from the DTOBasic
        /// property names: FdSettingName is "Setting_Name" while the property is SettingName.
        /// Because they are const, the values are copied into calling code at build time, so
        /// renaming one means rebuilding those callers.
        /// </summary>
        public const string TableOrViewName = "UserSettings";
        public const string FdGUID = "GUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdSettingName = "Setting_Name";
        public const string FdSettingValue = "Setting_Value";
        public const string FdCategory = "Category";
        public const string FdDescription = "Description";
        public const string FdDataType = "Data_Type";
        public const string FdMinNumberValue = "Min_Number_Value";
        public const string FdMaxNumberValue = "Max_Number_Value";
    }
    public partial class SchemaName
    {
        /// <summary>
        /// Returns the same table name as SchemaDef.TableOrViewName, but through a SchemaName
        /// instance rather than as a constant.
        /// </summary>
        public string TableOrViewName()
        {
            return "UserSettings";
        }

        /// <summary>
        /// Returns the bare column name, or, when includeTableName is true, prefixes the table name
        /// and a dot: FnGUID() gives "GUID" and FnGUID(true) gives "UserSettings.GUID". No quoting
        /// or brackets are added. Every Fn method in this class follows the same pattern.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var s = "GUID";
            if (includeTableName)
            {
                s = "UserSettings." + s;
            }
            return s;
        }

        public string FnUserGUID(bool includeTableName = false)
        {
            var s = "UserGUID";
            if (includeTableName)
            {
                s = "UserSettings." + s;
            }
            return s;
        }

        /// <summary>
        /// Returns the database spelling with the underscore, so FnSettingName(true) yields
        /// "UserSettings.Setting_Name", not the property name SettingName.
        /// </summary>
        public string FnSettingName(bool includeTableName = false)
        {
            var s = "Setting_Name";
            if (includeTableName)
            {
                s = "UserSettings." + s;
            }
            return s;
        }

        public string FnSettingValue(bool includeTableName = false)
        {
            var s = "Setting_Value";
            if (includeTableName)
            {
                s = "UserSettings." + s;
            }
            return s;
        }

        public string FnCategory(bool includeTableName = false)
        {
            var s = "Category";
            if (includeTableName)
            {
                s = "UserSettings." + s;
            }
            return s;
        }

        public string FnDescription(bool includeTableName = false)
        {
            var s = "Description";
            if (includeTableName)
            {
                s = "UserSettings." + s;
            }
            return s;
        }

        public string FnDataType(bool includeTableName = false)
        {
            var s = "Data_Type";
            if (includeTableName)
            {
                s = "UserSettings." + s;
            }
            return s;
        }

        public string FnMinNumberValue(bool includeTableName = false)
        {
            var s = "Min_Number_Value";
            if (includeTableName)
            {
                s = "UserSettings." + s;
            }
            return s;
        }

        public string FnMaxNumberValue(bool includeTableName = false)
        {
            var s = "Max_Number_Value";
            if (includeTableName)
            {
                s = "UserSettings." + s;
            }
            return s;
        }
    }
    [Serializable()]
    [TableOrView("UserSettings")]
    [TableName("UserSettings")]
    [Unique.Lib.NPoco.PrimaryKey("Setting_Name,UserGUID"), ExplicitColumns]
    public partial class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is mapped but is in neither key. The NPoco key on the class is Setting_Name plus
        /// UserGUID, and only UserGUID and SettingName carry the reflection PrimaryKey marker, so a
        /// row is identified by one user together with one setting name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public Guid GUID
        {
            get;
            set;
        }
        /// <summary>
        /// Each property carries two Column attributes, one from Unique.Utilities.DTO.Reflection
        /// and one from Lib.NPoco. Both name the same column and must be changed together, or the
        /// two mappings stop agreeing.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("UserGUID")]
        [Lib.NPoco.Column("UserGUID")]
        public Guid UserGUID
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Setting_Name")]
        [Lib.NPoco.Column("Setting_Name")]
        public String SettingName
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Setting_Value")]
        [Lib.NPoco.Column("Setting_Value")]
        public String SettingValue
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Category")]
        [Lib.NPoco.Column("Category")]
        public String Category
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Description")]
        [Lib.NPoco.Column("Description")]
        public String Description
        {
            get;
            set;
        }
        /// <summary>
        /// DataType, MinNumberValue and MaxNumberValue are non-nullable Int32, so a new DTOBasic
        /// holds 0 in each until they are set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Data_Type")]
        [Lib.NPoco.Column("Data_Type")]
        public Int32 DataType
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Min_Number_Value")]
        [Lib.NPoco.Column("Min_Number_Value")]
        public Int32 MinNumberValue
        {
            get;
            set;
        }
        [Unique.Utilities.DTO.Reflection.Column("Max_Number_Value")]
        [Lib.NPoco.Column("Max_Number_Value")]
        public Int32 MaxNumberValue
        {
            get;
            set;
        }
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a Guid, an Int32 or an
        /// immutable string, so setting a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }
    public partial class Compare
    {
        /// <summary>
        /// Compares all nine properties in declaration order, returns false at the first
        /// difference, and returns true only when all nine agree. Strings use ==, which is ordinal
        /// and case-sensitive and treats two nulls as equal. Neither argument may be null, since
        /// the first property read would throw NullReferenceException.
        /// </summary>
        public static bool IsMatch ( DTOBasic first, DTOBasic second )
        {
            if ( first.GUID != second.GUID ) return false;
            else if ( first.UserGUID != second.UserGUID ) return false;
            else if ( first.SettingName != second.SettingName ) return false;
            else if ( first.SettingValue != second.SettingValue ) return false;
            else if ( first.Category != second.Category ) return false;
            else if ( first.Description != second.Description ) return false;
            else if ( first.DataType != second.DataType ) return false;
            else if ( first.MinNumberValue != second.MinNumberValue ) return false;
            else if ( first.MaxNumberValue != second.MaxNumberValue ) return false;
            else return true;
        }
    }

    public partial class Query : CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on every call, typed on this namespace's DTOBasic and
        /// SchemaName. Nothing is cached here, so each caller gets its own object.
        /// </summary>
        public static CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            return new CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
