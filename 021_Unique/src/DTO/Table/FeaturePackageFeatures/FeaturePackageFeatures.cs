/*
 * Describes the FeaturePackageFeatures table, whose three Guid columns together form the primary
 * key. SchemaDef and SchemaName give the column names, DTOBasic holds one row, Compare tests two
 * rows field by field, and Query hands out a new InstanceTableQuery typed on DTOBasic and
 * SchemaName.
 */
namespace Unique.DTO.Table.FeaturePackageFeatures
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
        public const string TableOrViewName = "FeaturePackageFeatures";
        public const string FdGUID = "GUID";
        public const string FdFeaturePkgGuid = "FeaturePkgGuid";
        public const string FdFeatureCodeGuid = "FeatureCodeGuid";
    }

    public class SchemaName 
    {
        public string TableOrViewName()
        {
            return "FeaturePackageFeatures";
        }
        public string FnGUID(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"GUID"}" : "GUID";
        }
        public string FnFeaturePkgGuid(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"FeaturePkgGuid"}" : "FeaturePkgGuid";
        }
        public string FnFeatureCodeGuid(bool includeTableName = false)
        {
            return includeTableName ? $"{this.TableOrViewName()}.{"FeatureCodeGuid"}" : "FeatureCodeGuid";
        }
    }
    [Serializable]
    [DTOReflection.TableOrView(nameof(FeaturePackageFeatures))]
    [TableName(nameof(FeaturePackageFeatures))]
    [PrimaryKey(nameof(FeatureCodeGuid) + "," + nameof(FeaturePkgGuid) + "," + nameof(GUID))]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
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
        [DTOReflection.Column(nameof(GUID))]
        [Column(nameof(GUID))]
        public Guid GUID {get; set; }
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(nameof(FeaturePkgGuid))]
        [Column(nameof(FeaturePkgGuid))]
        public Guid FeaturePkgGuid {get; set; }
        [DTOReflection.PrimaryKey]
        [DTOReflection.Column(nameof(FeatureCodeGuid))]
        [Column(nameof(FeatureCodeGuid))]
        public Guid FeatureCodeGuid {get; set; }
        #endregion
        #region Copy From Table
        /// <summary>
        /// Shallow copy, but all three members are Guid values, so the copy is fully independent of
        /// the original.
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
        /// Returns true only when all three key Guids are equal, and returns false at the first
        /// difference. Neither argument may be null, since both are dereferenced without a check.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.FeaturePkgGuid != second.FeaturePkgGuid) return false;
            if (first.FeatureCodeGuid != second.FeatureCodeGuid) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call builds a fresh helper, so callers share no query state through it.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
