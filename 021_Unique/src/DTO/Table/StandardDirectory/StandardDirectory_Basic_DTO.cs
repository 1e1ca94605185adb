/*
 * Maps the StandardDirectory table. SchemaDef and SchemaName give its table and column names,
 * DTOBasic holds one row, Compare checks two rows field by field, and Query hands out a query
 * helper typed on DTOBasic and SchemaName. The directory number and the five miscellaneous text
 * columns use underscored column names such as "Standard_Directory_Miscellaneous_1", while the
 * matching properties drop the underscores, so SQL text must take its names from SchemaDef or
 * SchemaName. NumberPlanListingGUID, SiteGUID and OrganizationGUID are nullable Guids, and
 * VersionStamp is a row-version column that Compare leaves out.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.StandardDirectory
{
    public class SchemaDef
    {
        public const string TableOrViewName = "StandardDirectory";
        public const string FdGUID = "GUID";
        /// <summary>
        /// Property StandardDirectoryNumber maps to "Standard_Directory_Number"; the constants
        /// carry the underscored spelling used as the column name.
        /// </summary>
        public const string FdStandardDirectoryNumber = "Standard_Directory_Number";
        public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrganizationGUID = "OrganizationGUID";
        /// <summary>
        /// The five miscellaneous columns differ only in their trailing digit, 1 to 5, and each has
        /// its own constant, Fn method and property.
        /// </summary>
        public const string FdStandardDirectoryMiscellaneous1 = "Standard_Directory_Miscellaneous_1";
        public const string FdStandardDirectoryMiscellaneous2 = "Standard_Directory_Miscellaneous_2";
        public const string FdStandardDirectoryMiscellaneous3 = "Standard_Directory_Miscellaneous_3";
        public const string FdStandardDirectoryMiscellaneous4 = "Standard_Directory_Miscellaneous_4";
        public const string FdStandardDirectoryMiscellaneous5 = "Standard_Directory_Miscellaneous_5";
        public const string FdVersionStamp = "VersionStamp";
    }
    /// <summary>
    /// Keeps no state; its methods return fixed strings, so callers can create an instance wherever
    /// one is needed.
    /// </summary>
    public class SchemaName
    {

        // Table name
        public string TableOrViewName()
        {
            return "StandardDirectory";
        }

        // Field name
        public string FnGUID(bool includeTableName = false)
        {
            string name = "GUID";
            if (includeTableName)
            {
                name = "StandardDirectory.GUID";
            }
            return name;
        }
        public string FnStandardDirectoryNumber(bool includeTableName = false)
        {
            // FnStandardDirectoryNumber() returns "Standard_Directory_Number", and with true it
            // returns "StandardDirectory.Standard_Directory_Number".
            string name = "Standard_Directory_Number";
            if (includeTableName)
            {
                name = "StandardDirectory.Standard_Directory_Number";
            }
            return name;
        }
        public string FnNumberPlanListingGUID(bool includeTableName = false)
        {
            string name = "NumberPlanListingGUID";
            if (includeTableName)
            {
                name = "StandardDirectory.NumberPlanListingGUID";
            }
            return name;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            string name = "SiteGUID";
            if (includeTableName)
            {
                name = "StandardDirectory.SiteGUID";
            }
            return name;
        }
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string name = "OrganizationGUID";
            if (includeTableName)
            {
                name = "StandardDirectory.OrganizationGUID";
            }
            return name;
        }
        public string FnStandardDirectoryMiscellaneous1(bool includeTableName = false)
        {
            string name = "Standard_Directory_Miscellaneous_1";
            if (includeTableName)
            {
                name = "StandardDirectory.Standard_Directory_Miscellaneous_1";
            }
            return name;
        }
        public string FnStandardDirectoryMiscellaneous2(bool includeTableName = false)
        {
            string name = "Standard_Directory_Miscellaneous_2";
            if (includeTableName)
            {
                name = "StandardDirectory.Standard_Directory_Miscellaneous_2";
            }
            return name;
        }
        public string FnStandardDirectoryMiscellaneous3(bool includeTableName = false)
        {
            string name = "Standard_Directory_Miscellaneous_3";
            if (includeTableName)
            {
                name = "StandardDirectory.Standard_Directory_Miscellaneous_3";
            }
            return name;
        }
        public string FnStandardDirectoryMiscellaneous4(bool includeTableName = false)
        {
            string name = "Standard_Directory_Miscellaneous_4";
            if (includeTableName)
            {
                name = "StandardDirectory.Standard_Directory_Miscellaneous_4";
            }
            return name;
        }
        public string FnStandardDirectoryMiscellaneous5(bool includeTableName = false)
        {
            string name = "Standard_Directory_Miscellaneous_5";
            if (includeTableName)
            {
                name = "StandardDirectory.Standard_Directory_Miscellaneous_5";
            }
            return name;
        }
        /// <summary>
        /// VersionStamp has a name method like the data columns, so it can be named in SQL even
        /// though Compare skips it.
        /// </summary>
        public string FnVersionStamp(bool includeTableName = false)
        {
            string name = "VersionStamp";
            if (includeTableName)
            {
                name = "StandardDirectory.VersionStamp";
            }
            return name;
        }
    }

    /// <summary>
    /// ExplicitColumns limits NPoco to properties with a column attribute. GUID is the key in both
    /// the NPoco class attribute and the Reflection property attribute.
    /// </summary>
    [Serializable]
    [TableOrView("StandardDirectory")]
    [TableName("StandardDirectory")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
    
    
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }        
    
        /// <summary>
        /// Held as a string rather than a number, so its text is kept exactly as read and compared
        /// exactly, case included.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Number")]
        [Unique.Lib.NPoco.Column("Standard_Directory_Number")]
        public string StandardDirectoryNumber { get; set; }        
    
        /// <summary>
        /// The three link Guids are nullable, and a new instance starts with all three set to null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID")]
        [Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
        public Guid? NumberPlanListingGUID { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public Guid? OrganizationGUID { get; set; }        
    
        /// <summary>
        /// The five miscellaneous strings start as null on a new instance.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Miscellaneous_1")]
        [Unique.Lib.NPoco.Column("Standard_Directory_Miscellaneous_1")]
        public string StandardDirectoryMiscellaneous1 { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Miscellaneous_2")]
        [Unique.Lib.NPoco.Column("Standard_Directory_Miscellaneous_2")]
        public string StandardDirectoryMiscellaneous2 { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Miscellaneous_3")]
        [Unique.Lib.NPoco.Column("Standard_Directory_Miscellaneous_3")]
        public string StandardDirectoryMiscellaneous3 { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Miscellaneous_4")]
        [Unique.Lib.NPoco.Column("Standard_Directory_Miscellaneous_4")]
        public string StandardDirectoryMiscellaneous4 { get; set; }        
    
        [Unique.Utilities.DTO.Reflection.Column("Standard_Directory_Miscellaneous_5")]
        [Unique.Lib.NPoco.Column("Standard_Directory_Miscellaneous_5")]
        public string StandardDirectoryMiscellaneous5 { get; set; }        
    
        /// <summary>
        /// There is no NPoco Column attribute here; the VersionColumn attribute of RowVersion type
        /// names the column, and NotUpdateable is also applied. As an Int64 it reads 0 on a new
        /// instance.
        /// </summary>
        [NotUpdateable]
        [VersionColumn("VersionStamp", VersionColumnType.RowVersion)]
        [Unique.Utilities.DTO.Reflection.Column("VersionStamp")]
        public Int64 VersionStamp { get; set; }         
    
        /// <summary>
        /// Shallow copy. The properties are strings, Guids, nullable Guids and an Int64, so no
        /// mutable object is shared.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }       

    public class Compare
    {
        /// <summary>
        /// Checks GUID and the nine data properties in order and returns false at the first
        /// difference; VersionStamp is excluded. Strings compare ordinally and case-sensitively,
        /// with null equal to null but not to "", so StandardDirectoryMiscellaneous1 null against
        /// "" returns false. A nullable Guid equals null only when it is null itself. A null
        /// argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if(first.GUID != second.GUID) return false;
            if(first.StandardDirectoryNumber != second.StandardDirectoryNumber) return false;
            if(first.NumberPlanListingGUID != second.NumberPlanListingGUID) return false;
            if(first.SiteGUID != second.SiteGUID) return false;
            if(first.OrganizationGUID != second.OrganizationGUID) return false;
            if(first.StandardDirectoryMiscellaneous1 != second.StandardDirectoryMiscellaneous1) return false;
            if(first.StandardDirectoryMiscellaneous2 != second.StandardDirectoryMiscellaneous2) return false;
            if(first.StandardDirectoryMiscellaneous3 != second.StandardDirectoryMiscellaneous3) return false;
            if(first.StandardDirectoryMiscellaneous4 != second.StandardDirectoryMiscellaneous4) return false;
            if(first.StandardDirectoryMiscellaneous5 != second.StandardDirectoryMiscellaneous5) return false;
            
            return true;
        }       
    }

    public class Query :CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a fresh helper on every call and keeps nothing between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
