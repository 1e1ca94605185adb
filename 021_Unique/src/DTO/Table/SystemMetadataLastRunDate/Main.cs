using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SystemMetadataLastRunDate
{
    /// <summary>
    /// Represents a row of data within this table
    /// </summary>
    [Serializable]
    [TableOrView("SystemMetadataLastRunDate")]
    [Unique.Lib.NPoco.TableName("SystemMetadataLastRunDate")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IProcessMain, IDTOBase
    {
        /// <summary>
        /// Returns a shallow copy of this DTO
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // MemberwiseClone copies each field once. Every field here is a Guid, byte, DateTime
            // or string, none of which can be changed in place, so editing the copy never alters
            // the original.
            return (DTOBasic)MemberwiseClone();
        }
        /// <summary>
        /// During Backend processing, the timer is automatically set, this reference is replaced
        /// with LastRunDateandTime.
        /// </summary>
        DateTime IProcessMain.StartDate
        {
            // This is an explicit interface member, reachable only through an IProcessMain
            // reference. It has no storage of its own; both accessors go to LastRunDateandTime.
            get
            {
                return this.LastRunDateandTime;
            }
            // Setting StartDate overwrites the mapped Last_Run_Date_and_Time column value. A start
            // time assigned through the interface is therefore what gets saved as the last run
            // date.
            set
            {
                this.LastRunDateandTime = value;
            }
        }

        /// <summary>
        /// GUID is a Primary Key Column  
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// MetadataCategory is Not a Nullable Column  
        ///   byte IdentificationNumber
        /// 20: System
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("MetadataCategory")]
        [Unique.Lib.NPoco.Column("MetadataCategory")]
        public byte MetadataCategory { get; set; }

        /// <summary>
        /// MetadataKey is Not a Nullable Column  
        ///  50 Chars  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("MetadataKey")]
        [Unique.Lib.NPoco.Column("MetadataKey")]
        public string MetadataKey { get; set; }

        /// <summary>
        /// LastRunDateandTime is Not a Nullable Column  
        ///  'CAIRS Date':10/21/2003 12:00:00 AM
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Last_Run_Date_and_Time")]
        [Unique.Lib.NPoco.Column("Last_Run_Date_and_Time")]
        public DateTime LastRunDateandTime { get; set; }

    }


    /// <summary>
    /// The SchemaDef class provides the constant names describing the structure of the SystemMetadataLastRunDate table
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Name of the table
        /// </summary>
        public const string TableOrViewName = "SystemMetadataLastRunDate";
        /// <summary>
        /// Column name of GUID
        /// </summary>
        public const string FdGUID = "GUID";
        /// <summary>
        /// Column name of MetadataCategory
        /// </summary>
        public const string FdMetadataCategory = "MetadataCategory";
        /// <summary>
        /// Column name of MetadataKey
        /// </summary>
        public const string FdMetadataKey = "MetadataKey";
        /// <summary>
        /// Column name of LastRunDateandTime
        /// </summary>
        public const string FdLastRunDateandTime = "Last_Run_Date_and_Time";
    }


    /// <summary>
    /// The SchemaName class provides the meta data naming describing the structure of the SystemMetadataLastRunDate table
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// TableOrViewName is used to for the Code Generator
        /// </summary>
        /// <returns></returns>
        public string TableOrViewName()
        {
            return "SystemMetadataLastRunDate";
        }

        /// <summary>
        /// FnGUID is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnGUID(bool includeTableName = false)
        {
            // FnGUID(true) gives "SystemMetadataLastRunDate.GUID". The same column names also
            // appear as constants in SchemaDef, so a renamed column must be changed in both
            // places.
            string result = "GUID";
            if (includeTableName)
            {
                result = "SystemMetadataLastRunDate." + result;
            }
            return result;
        }

        /// <summary>
        /// FnMetadataCategory is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnMetadataCategory(bool includeTableName = false)
        {
            string result = "MetadataCategory";
            if (includeTableName)
            {
                result = "SystemMetadataLastRunDate." + result;
            }
            return result;
        }

        /// <summary>
        /// FnMetadataKey is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnMetadataKey(bool includeTableName = false)
        {
            string result = "MetadataKey";
            if (includeTableName)
            {
                result = "SystemMetadataLastRunDate." + result;
            }
            return result;
        }

        /// <summary>
        /// FnLastRunDateandTime is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnLastRunDateandTime(bool includeTableName = false)
        {
            // The column is Last_Run_Date_and_Time while the property is LastRunDateandTime. SQL
            // text must use this string, not the property name.
            string result = "Last_Run_Date_and_Time";
            if (includeTableName)
            {
                result = "SystemMetadataLastRunDate." + result;
            }
            return result;
        }
    }


    /// <summary>
    /// Provides comparison of objects within this namespace
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Returns true, if the two passed objects are identical, exactly the same
        /// </summary>
        /// <param name="first"></param>
        /// <param name="second"></param>
        /// <returns></returns>
        public static bool IsMatch (DTOBasic first, DTOBasic second)
        {
            // Null arguments throw NullReferenceException. DateTime != compares ticks only, so two
            // times with equal ticks but different Kind still match. MetadataKey is compared
            // ordinally and case-sensitively.
            if (first.GUID != second.GUID)
                return false;
            if (first.MetadataCategory != second.MetadataCategory)
                return false;
            if (first.MetadataKey != second.MetadataKey)
                return false;
            if (first.LastRunDateandTime != second.LastRunDateandTime)
                return false;

            return true;
        }
    }


    /// <summary>
    /// namespace which provides name, helpers to facilitate querying of this table in Business Process Library
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Provides a helper to facilate query SystemMetadataLastRunDate
        /// </summary>
        /// <returns></returns>
        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic,SchemaName>(); 
        }                
    }
}
