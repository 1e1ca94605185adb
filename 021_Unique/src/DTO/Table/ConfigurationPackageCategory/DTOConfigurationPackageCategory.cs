/*
 * Maps the ConfigurationPackageCategory table: a GUID key, a category text and an optional sort
 * order. SchemaDef feeds the column names to the DTOBasic attributes, and SchemaName produces the
 * same names at run time with an optional table prefix. Compare checks all three fields, and Query
 * supplies a helper typed on DTOBasic and SchemaName.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using static Unique.DTO.Table.ConfigurationPackageCategory.SchemaDef;

namespace Unique.DTO.Table.ConfigurationPackageCategory
{
    /// <summary>
    /// Attribute arguments must be compile-time constants, so these stay const; SchemaName
    /// duplicates the literals and must be kept in step.
    /// </summary>
    public class SchemaDef 
    {
        public const string TableOrViewName = "ConfigurationPackageCategory";
        public const string FdGUID = "GUID";
        public const string FdConfigurationPackageCategory = "Configuration_Package_Category";
        public const string FdSortOrder = "Sort_Order";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "ConfigurationPackageCategory" ;
        }
        public string FnGUID(bool includeTableName = false)
        {
            var result = "GUID";
            if (includeTableName)
            {
                result = "ConfigurationPackageCategory." + result;
            }

            return result;
        }
        public string FnConfigurationPackageCategory(bool includeTableName = false)
        {
            var result = "Configuration_Package_Category";
            if (includeTableName)
            {
                result = "ConfigurationPackageCategory." + result;
            }

            return result;
        }
        /// <summary>
        /// FnSortOrder(true) gives ConfigurationPackageCategory.Sort_Order and FnSortOrder() gives
        /// Sort_Order.
        /// </summary>
        public string FnSortOrder(bool includeTableName = false)
        {
            var result = "Sort_Order";
            if (includeTableName)
            {
                result = "ConfigurationPackageCategory." + result;
            }

            return result;
        }
    }

    /// <summary>
    /// This is a Basic Class will all Basic column
    /// </summary>
    [Serializable]
    [TableOrView(TableOrViewName)]
    [TableName(TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(FdGUID)]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(FdGUID)]
        [Unique.Lib.NPoco.Column(FdGUID)]
        public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column(FdConfigurationPackageCategory)]
        [Unique.Lib.NPoco.Column(FdConfigurationPackageCategory)]
        public string ConfigurationPackageCategory { get; set; }
        /// <summary>
        /// int?, so a category may have no sort order; null is a distinct value from 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(FdSortOrder)]
        [Unique.Lib.NPoco.Column(FdSortOrder)]
        public int? SortOrder { get; set; }

        /// <summary>
        /// Create a Copy of the Current Instance.
        /// Exluding any foregin reference
        /// </summary>
        public DTOBasic Copy()
        {
            // Shallow copy of the three properties, none of which is a mutable reference.
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first difference, otherwise true; both arguments must be non-null.
        /// The category text compares case-sensitively.
        /// </summary>
        static public bool IsMatch(DTOBasic first, DTOBasic second)
        {
			if (first.GUID != second.GUID) return false;
			if (first.ConfigurationPackageCategory != second.ConfigurationPackageCategory) return false;
			// Nullable comparison: null equals only null, so a null SortOrder never matches a
			// SortOrder of 0.
			if(first.SortOrder != second.SortOrder) return false;
			return true;
		}

    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        static public InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }

    }
}
