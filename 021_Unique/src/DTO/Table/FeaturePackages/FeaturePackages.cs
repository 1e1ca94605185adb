/*
 * Describes the FeaturePackages table, keyed by a single Guid column and holding a Feature_Package
 * string, a SwitchGuid and a byte Category. SchemaDef and SchemaName expose the column names,
 * DTOBasic carries a row for the mapper, Compare checks two rows value by value, and Query returns
 * a fresh InstanceTableQuery over DTOBasic and SchemaName.
 */
namespace Unique.DTO.Table.FeaturePackages
{
    #region Includes
		using System;
        using Unique.CoreBase.Root.DAOCore.DAODataCommand;
        using Unique.CoreBase.DTO;
		using DTOReflection = Unique.Utilities.DTO.Reflection;
        using Unique.Lib.NPoco;
    #endregion
    #region SQL statements
    #endregion
    public class SchemaDef
    {
        public const string TableOrViewName = "FeaturePackages";
        /// <summary>
        /// The column is spelled Guid here, not GUID, and FnGuid returns that same spelling.
        /// </summary>
        public const string FdGuid = "Guid";
        public const string FdFeaturePackage = "Feature_Package";
        public const string FdSwitchGuid = "SwitchGuid";
        public const string FdCategory = "Category";
    }

    public class SchemaName 
    {
        public string TableOrViewName()
        {
            return "FeaturePackages";
        }
        public string FnGuid(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Guid"}" : "Guid";
        }
        public string FnFeaturePackage(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Feature_Package"}" : "Feature_Package";
        }
        public string FnSwitchGuid(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"SwitchGuid"}" : "SwitchGuid";
        }
        public string FnCategory(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"Category"}" : "Category";
        }
    }
    [Serializable]
    [DTOReflection.TableOrView(nameof(FeaturePackages))]
    [TableName(nameof(FeaturePackages))]
    [PrimaryKey("Guid")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        #region Controls
            #region dgView Controls
            #endregion
        #endregion
        #region Primary Columns
        #endregion
        #region Foreign Columns
        #endregion
        #region DataBinding Columns
            #region dgView Links
            #endregion
        #endregion
        #region Custom Variables

        #endregion
        #region Database Fields
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(nameof(Guid))]
        [Column(nameof(Guid))]
        public Guid Guid {get; set; }
        [DTOReflection.Column("Feature_Package")]
        [Column("Feature_Package")]
        public string FeaturePackage {get; set; }
        [DTOReflection.Column(nameof(SwitchGuid))]
        [Column(nameof(SwitchGuid))]
        public Guid SwitchGuid {get; set; }
        [DTOReflection.Column(nameof(Category))]
        [Column(nameof(Category))]
        public byte Category {get; set; }
        #endregion
        #region Copy From Table
        /// <summary>
        /// Shallow copy. FeaturePackage is a string, which cannot be changed in place, so neither
        /// object can alter the other's value through the shared reference.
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
        /// String != compares by value and is case-sensitive, so Basic and basic differ, and a null
        /// FeaturePackage matches only another null. Both arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.Guid != second.Guid) return false;
            if (first.FeaturePackage != second.FeaturePackage) return false;
            if (first.SwitchGuid != second.SwitchGuid) return false;
            if (first.Category != second.Category) return false;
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
