/*
 * Maps the SPSubMenuManagement table to code. SchemaDef and SchemaName give its table and column
 * names, DTOBasic holds one row with one property per column, Compare checks two rows value by
 * value, and Query hands out a query helper typed on DTOBasic and SchemaName. Each DTOBasic
 * property carries both Reflection and NPoco column attributes, so one class serves both mappers.
 * The column text in those attributes, the SchemaDef constants and the SchemaName strings must all
 * agree, since nothing here links them. GUID is the key throughout.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SPSubMenuManagement
{
    public class SchemaDef
    {
        public const string TableOrViewName = "SPSubMenuManagement";
        public const string FdGUID = "GUID";
        public const string FdPortalMenuName = "PortalMenuName";
        public const string FdGlobalReportKey = "GlobalReportKey";
        public const string FdPackageType = "PackageType";
        public const string FdVisibleOnPortal = "VisibleOnPortal";
        public const string FdMainMenuKey = "MainMenuKey";
        public const string FdExternalIntegrationKey = "ExternalIntegrationKey";
        public const string FdSortPosition = "SortPosition";
    }
    public class SchemaName
    {

        // Table name
        public string TableOrViewName()
        {
            return "SPSubMenuManagement";
        }

        // Field name
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "SPSubMenuManagement.GUID";
            }
            return name;
        }
        public string FnPortalMenuName(bool includeTableName = false)
        {
            string name = "PortalMenuName";
            if (includeTableName)
            {
                name = "SPSubMenuManagement.PortalMenuName";
            }
            return name;
        }
        public string FnGlobalReportKey(bool includeTableName = false)
        {
            string name = "GlobalReportKey";
            if (includeTableName)
            {
                name = "SPSubMenuManagement.GlobalReportKey";
            }
            return name;
        }
        public string FnPackageType(bool includeTableName = false)
        {
            string name = "PackageType";
            if (includeTableName)
            {
                name = "SPSubMenuManagement.PackageType";
            }
            return name;
        }
        public string FnVisibleOnPortal(bool includeTableName = false)
        {
            string name = "VisibleOnPortal";
            if (includeTableName)
            {
                name = "SPSubMenuManagement.VisibleOnPortal";
            }
            return name;
        }
        public string FnMainMenuKey(bool includeTableName = false)
        {
            string name = "MainMenuKey";
            if (includeTableName)
            {
                name = "SPSubMenuManagement.MainMenuKey";
            }
            return name;
        }
        public string FnExternalIntegrationKey(bool includeTableName = false)
        {
            string name = "ExternalIntegrationKey";
            if (includeTableName)
            {
                name = "SPSubMenuManagement.ExternalIntegrationKey";
            }
            return name;
        }
        public string FnSortPosition(bool includeTableName = false)
        {
            // With true the table prefix is added: FnSortPosition(true) gives
            // "SPSubMenuManagement.SortPosition". This keeps a column unambiguous when another
            // joined table has a column with the same name.
            string name = "SortPosition";
            if (includeTableName)
            {
                name = "SPSubMenuManagement.SortPosition";
            }
            return name;
        }
    }

    /// <summary>
    /// ExplicitColumns limits NPoco mapping to properties marked with a Column attribute, so a
    /// property added without one is neither read nor written by NPoco. The class-level PrimaryKey
    /// names the same GUID column that the property-level Reflection PrimaryKey marks.
    /// </summary>
    [Serializable]
    [TableOrView("SPSubMenuManagement")]
    [TableName("SPSubMenuManagement")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
    
    
        /// <summary>
        /// The key is a non-nullable Guid, so a new DTOBasic holds Guid.Empty until a value is
        /// assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("PortalMenuName")]
        [Unique.Lib.NPoco.Column("PortalMenuName")]
        public string PortalMenuName { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("GlobalReportKey")]
        [Unique.Lib.NPoco.Column("GlobalReportKey")]
        public string GlobalReportKey { get; set; }        
    
        /// <summary>
        /// PackageType and SortPosition are non-nullable Int32, so they start at 0 and cannot hold
        /// null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("PackageType")]
        [Unique.Lib.NPoco.Column("PackageType")]
        public Int32 PackageType { get; set; }        
    
        /// <summary>
        /// VisibleOnPortal starts as false on a new instance.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("VisibleOnPortal")]
        [Unique.Lib.NPoco.Column("VisibleOnPortal")]
        public Boolean VisibleOnPortal { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("MainMenuKey")]
        [Unique.Lib.NPoco.Column("MainMenuKey")]
        public string MainMenuKey { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("ExternalIntegrationKey")]
        [Unique.Lib.NPoco.Column("ExternalIntegrationKey")]
        public string ExternalIntegrationKey { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("SortPosition")]
        [Unique.Lib.NPoco.Column("SortPosition")]
        public Int32 SortPosition { get; set; }        
    
    
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type or a string,
        /// so changing a property on the copy leaves the original untouched.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }       

    public class Compare
    {
        /// <summary>
        /// Compares every column property in declaration order and returns false at the first
        /// difference. String != is ordinal and case-sensitive; two null strings count as equal,
        /// but null and "" differ. Passing null for either argument throws NullReferenceException
        /// on the first comparison.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if(first.GUID != second.GUID) return false;
            if(first.PortalMenuName != second.PortalMenuName) return false;
            if(first.GlobalReportKey != second.GlobalReportKey) return false;
            if(first.PackageType != second.PackageType) return false;
            if(first.VisibleOnPortal != second.VisibleOnPortal) return false;
            if(first.MainMenuKey != second.MainMenuKey) return false;
            if(first.ExternalIntegrationKey != second.ExternalIntegrationKey) return false;
            if(first.SortPosition != second.SortPosition) return false;
            
            return true;
        }       
    }

    public class Query :CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call returns a new InstanceTableQuery paired with SchemaName; nothing is cached
        /// between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
