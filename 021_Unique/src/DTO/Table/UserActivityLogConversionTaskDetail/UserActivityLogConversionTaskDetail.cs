/*
 * Maps the UserActivityLogConversionTaskDetail table. SchemaDef lists its column names as
 * constants, and SchemaName returns them from methods that can prefix the table name. DTOBasic is
 * the row object, mapped to the columns through both the project's own attributes and NPoco's.
 * Compare.IsMatch tests two rows for equal values field by field. Query.GetHelper creates a typed
 * query helper over DTOBasic and SchemaName. The classes share no state, and each helper or copy
 * is a separate object.
 */
using System;
using System.Data.SqlClient;

using Unique.CoreBase;
using Unique.Utilities;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.CoreBase.DTO;




using Unique.Utilities.DTO.Reflection;


using Unique.Utilities.DTO;
using Unique.Utilities;




namespace Unique.DTO.Table.UserActivityLogConversionTaskDetail
{
    /// <summary>
    /// Schema static definition for efficient access to fields
    /// </summary>
    public class SchemaDef
    {

        public const string TableOrViewName = "UserActivityLogConversionTaskDetail";

        public const string FdGUID = "GUID";

        /// <summary>
        /// Holds the name of the Guid column that stores a task row's key. Its string must match
        /// the NPoco.Column and Column attributes on UserActivityLogConversionTaskGUID below.
        /// </summary>
        public const string FdUserActivityLogConversionTaskGUID = "UserActivityLogConversionTaskGUID";

        public const string FdProcessStartDate = "Process_Start_Date";

        public const string FdProcessEndDate = "Process_End_Date";

        public const string FdRecordsProcessed = "Records_Processed";

        public const string FdRecordsPending = "Records_Pending";

        public const string FdLastStatus = "Last_Status";

        public const string FdStatusMessage = "Status_Message";
    }



    /// <summary>
    /// Status:Publish 
    /// Schema name reference support using lambda on the schema naming that compile time code validation/consolidation
    /// </summary>
    public class SchemaName
    {



        /// <summary>
        /// Returns the unqualified table name as a fixed literal, the same text as
        /// SchemaDef.TableOrViewName.
        /// </summary>
        public string TableOrViewName()
        {
            return "UserActivityLogConversionTaskDetail";
        }

        /// <summary>
        /// Setting includeTableName prefixes the table name and a dot. For example, FnGUID(true)
        /// yields "UserActivityLogConversionTaskDetail.GUID", which avoids ambiguity in joins with
        /// tables that also have a GUID column. Every method below follows this pattern.
        /// </summary>
        public string FnGUID(bool includeTableName=false)
        {
            string name = "GUID";
            if(includeTableName){
                name = "UserActivityLogConversionTaskDetail." + name;
            }
            return name;
        }


        public string FnUserActivityLogConversionTaskGUID(bool includeTableName=false)
        {
            string name = "UserActivityLogConversionTaskGUID";
            if(includeTableName){
                name = "UserActivityLogConversionTaskDetail." + name;
            }
            return name;
        }


        public string FnProcessStartDate(bool includeTableName=false)
        {
            string name = "Process_Start_Date";
            if(includeTableName){
                name = "UserActivityLogConversionTaskDetail." + name;
            }
            return name;
        }


        public string FnProcessEndDate(bool includeTableName=false)
        {
            string name = "Process_End_Date";
            if(includeTableName){
                name = "UserActivityLogConversionTaskDetail." + name;
            }
            return name;
        }


        public string FnRecordsProcessed(bool includeTableName=false)
        {
            string name = "Records_Processed";
            if(includeTableName){
                name = "UserActivityLogConversionTaskDetail." + name;
            }
            return name;
        }


        /// <summary>
        /// With the prefix, this returns "UserActivityLogConversionTaskDetail.Records_Pending";
        /// without it, it returns "Records_Pending".
        /// </summary>
        public string FnRecordsPending(bool includeTableName=false)
        {
            string name = "Records_Pending";
            if(includeTableName){
                name = "UserActivityLogConversionTaskDetail." + name;
            }
            return name;
        }


        public string FnLastStatus(bool includeTableName=false)
        {
            string name = "Last_Status";
            if(includeTableName){
                name = "UserActivityLogConversionTaskDetail." + name;
            }
            return name;
        }


        public string FnStatusMessage(bool includeTableName=false)
        {
            string name = "Status_Message";
            if(includeTableName){
                name = "UserActivityLogConversionTaskDetail." + name;
            }
            return name;
        }

    }



    /// <summary>
    /// Status:Basic 
    /// Basic DTO of table [UserActivityLogConversionTaskDetail]
    /// </summary>
    [Serializable]
    [TableOrView("UserActivityLogConversionTaskDetail")]
    [NPoco.TableName("UserActivityLogConversionTaskDetail")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase,GUIDField
    {

        /// <summary>
        /// Only properties with NPoco.Column are mapped, because the class carries
        /// NPoco.ExplicitColumns. GUID is declared the key twice, once for NPoco and once through
        /// the project's PrimaryKey attribute.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID
        {
            get;
            set;
        }
    
        [Column("UserActivityLogConversionTaskGUID")]
        [NPoco.Column("UserActivityLogConversionTaskGUID")]
        public Guid UserActivityLogConversionTaskGUID
        {
            get;
            set;
        }
    
        /// <summary>
        /// ProcessStartDate is non-nullable, so it holds DateTime.MinValue unless assigned.
        /// ProcessEndDate below may be null.
        /// </summary>
        [Column("Process_Start_Date")]
        [NPoco.Column("Process_Start_Date")]
        public DateTime ProcessStartDate
        {
            get;
            set;
        }
    
        [Column("Process_End_Date")]
        [NPoco.Column("Process_End_Date")]
        public Nullable<DateTime> ProcessEndDate
        {
            get;
            set;
        }
    
        /// <summary>
        /// The record counters are nullable ints, so a row can leave them empty rather than 0.
        /// </summary>
        [Column("Records_Processed")]
        [NPoco.Column("Records_Processed")]
        public Nullable<int> RecordsProcessed
        {
            get;
            set;
        }
    
        [Column("Records_Pending")]
        [NPoco.Column("Records_Pending")]
        public Nullable<int> RecordsPending
        {
            get;
            set;
        }
    
        [Column("Last_Status")]
        [NPoco.Column("Last_Status")]
        public Nullable<byte> LastStatus
        {
            get;
            set;
        }
    
        [Column("Status_Message")]
        [NPoco.Column("Status_Message")]
        public string StatusMessage
        {
            get;
            set;
        }


        /// <summary>
        /// MemberwiseClone copies every property. StatusMessage is the only reference, and it is an
        /// immutable string, so the copy can be edited freely.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }


    public class Compare
    {

        /// <summary>
        /// Returns false at the first property that differs, checked in declaration order. A
        /// nullable counter that is null does not match one set to 0. For example, RecordsProcessed
        /// of null against 0 returns false, while null against null passes. DateTime values compare
        /// by ticks only. Passing null for either argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first,DTOBasic second)
        {
    
            if(first.GUID != second.GUID)
                return false;
    
            if(first.UserActivityLogConversionTaskGUID != second.UserActivityLogConversionTaskGUID)
                return false;
    
            if(first.ProcessStartDate != second.ProcessStartDate)
                return false;
    
            if(first.ProcessEndDate != second.ProcessEndDate)
                return false;
    
            if(first.RecordsProcessed != second.RecordsProcessed)
                return false;
    
            if(first.RecordsPending != second.RecordsPending)
                return false;
    
            if(first.LastStatus != second.LastStatus)
                return false;
    
            if(first.StatusMessage != second.StatusMessage)
                return false;
    

            return true;

        }

    }


    /// <summary>
    /// Use this helper to retrieve typed DTO instances
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a fresh InstanceTableQuery per call, typed by DTOBasic for rows and SchemaName
        /// for column names.
        /// </summary>
        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            InstanceTableQuery<DTOBasic,SchemaName> ret = new InstanceTableQuery<DTOBasic,SchemaName>();

            return ret;
        }
    }


}
