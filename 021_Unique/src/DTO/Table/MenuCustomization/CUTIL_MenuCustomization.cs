/*
 * Maps the menu customization rows stored in the System_Menu_Customization table. SchemaDef and
 * SchemaName give the column names, DTOBasic is the row type that the reflection and NPoco
 * attributes bind to those columns, Compare checks two rows for equality column by column, and
 * Query returns a helper typed by the row class and the name class. The table name differs from
 * the namespace name.
 */
using System;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.MenuCustomization
{
    /// <summary>
    /// TableOrViewName here is "System_Menu_Customization", not "MenuCustomization". Code that
    /// builds SQL should use this constant or SchemaName rather than the namespace or class names.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "System_Menu_Customization";
        public const string FdGUID = "GUID";
        public const string FdMenuKey = "MenuKey";
        public const string FdCustomMenuName = "Custom_Menu_Name";
        public const string FdCustomMenuHelp = "Custom_Menu_Help";
        public const string FdVisible = "Visible";
        public const string FdDefaultValue = "DefaultValue";
    }

    /// <summary>
    /// Instance form of the column names, passed as the type argument to InstanceTableQuery. With
    /// includeTableName true the table name is prefixed, e.g. FnMenuKey(true) returns
    /// "System_Menu_Customization.MenuKey", which keeps a column such as GUID unambiguous when tables are
    /// joined.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same table name that every Fn method below uses as its prefix.
        /// </summary>
        public string TableOrViewName()
        {
            return "System_Menu_Customization";
        }
        public string FnGUID(bool includeTableName = false)
        {
            string strResult = "GUID";
            if (includeTableName) { strResult = "System_Menu_Customization." + strResult; }
            return strResult;
        }
        public string FnMenuKey(bool includeTableName = false)
        {
            string strResult = "MenuKey";
            if (includeTableName) { strResult = "System_Menu_Customization." + strResult; }
            return strResult;
        }
        public string FnCustomMenuName(bool includeTableName = false)
        {
            string strResult = "Custom_Menu_Name";
            if (includeTableName) { strResult = "System_Menu_Customization." + strResult; }
            return strResult;
        }
        public string FnCustomMenuHelp(bool includeTableName = false)
        {
            string strResult = "Custom_Menu_Help";
            if (includeTableName) { strResult = "System_Menu_Customization." + strResult; }
            return strResult;
        }
        public string FnVisible(bool includeTableName = false)
        {
            string strResult = "Visible";
            if (includeTableName) { strResult = "System_Menu_Customization." + strResult; }
            return strResult;
        }
        public string FnDefaultValue(bool includeTableName = false)
        {
            string strResult = "DefaultValue";
            if (includeTableName) { strResult = "System_Menu_Customization." + strResult; }
            return strResult;
        }
    }

    /// <summary>
    ///  This attribute have been added to identify properties which correspond to column. Further it allows 
    ///  db framework to identify which attributes are not part of class for reporting purpose.
    /// </summary>
    [Serializable]
    [TableOrView("System_Menu_Customization")]
    [TableName("System_Menu_Customization")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Key for both mapping layers: the reflection PrimaryKey here and the class-level NPoco
        /// PrimaryKey("GUID") must name the same column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("MenuKey")]
        [Unique.Lib.NPoco.Column("MenuKey")]
        public string MenuKey { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Custom_Menu_Name")]
        [Unique.Lib.NPoco.Column("Custom_Menu_Name")]
        public string CustomMenuName { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Custom_Menu_Help")]
        [Unique.Lib.NPoco.Column("Custom_Menu_Help")]
        public string CustomMenuHelp { get; set; }

        /// <summary>
        /// Visible is a bool and defaults to false, so a new DTOBasic is not visible until the
        /// property is set to true.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Visible")]
        [Unique.Lib.NPoco.Column("Visible")]
        public bool Visible { get; set; }

        /// <summary>
        /// DefaultValue is held as a string no matter what kind of value it stands for.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DefaultValue")]
        [Unique.Lib.NPoco.Column("DefaultValue")]
        public string DefaultValue { get; set; }

        /// <summary>
        /// Returns a shallow copy; because every property is a value type or an immutable string,
        /// changing the copy leaves the source unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)base.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Checks all six columns in declaration order and returns false at the first one that
        /// differs. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) { return false; }
            // String comparison is ordinal and case-sensitive, so MenuKey values "File" and "file"
            // do not match, while two null keys do.
            if (first.MenuKey != second.MenuKey) { return false; }
            if (first.CustomMenuName != second.CustomMenuName) { return false; }
            if (first.CustomMenuHelp != second.CustomMenuHelp) { return false; }
            if (first.Visible != second.Visible) { return false; }
            if (first.DefaultValue != second.DefaultValue) { return false; }
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a newly built helper each time, typed by this namespace's DTOBasic and
        /// SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
