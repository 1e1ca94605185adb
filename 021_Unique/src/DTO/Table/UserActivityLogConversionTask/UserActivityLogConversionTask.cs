/*
 * Maps the UserActivityLogConversionTask table. SchemaDef holds its column names as constants, and
 * SchemaName returns them from methods that can add the table prefix. DTOBasic is the row object,
 * bound to those columns through both the project's attributes and NPoco's. Compare.IsMatch
 * decides whether two rows hold identical values, and Query.GetHelper creates a typed query helper
 * over DTOBasic and SchemaName. Apart from the DTO's own properties, none of these classes holds
 * state.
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




namespace Unique.DTO.Table.UserActivityLogConversionTask
{
    /// <summary>
    /// Schema static definition for efficient access to fields
    /// </summary>
    public class SchemaDef
    {

        /// <summary>
        /// Callers use these constants as plain strings. Nothing ties them to the DTO properties,
        /// so keep them in step with the Column attributes below by hand.
        /// </summary>
        public const string TableOrViewName = "UserActivityLogConversionTask";

        public const string FdGUID = "GUID";

        public const string FdTaskName = "Task_Name";

        public const string FdActivityStartDate = "Activity_Start_Date";

        public const string FdActivityEndDate = "Activity_End_Date";

        public const string FdRecordsToProcessPerIteration = "Records_To_Process_Per_Iteration";

        public const string FdIsRecurringTask = "Is_Recurring_Task";

        public const string FdDescription = "Description";

        public const string FdStatus = "Status";
    }



    /// <summary>
    /// Status:Publish 
    /// Schema name reference support using lambda on the schema naming that compile time code validation/consolidation
    /// </summary>
    public class SchemaName
    {



        /// <summary>
        /// Returns the same table name as SchemaDef.TableOrViewName, but as an instance method, so
        /// it can be reached through a SchemaName value in query code.
        /// </summary>
        public string TableOrViewName()
        {
            return "UserActivityLogConversionTask";
        }

        /// <summary>
        /// With includeTableName true, the column is prefixed for use in joins. For example,
        /// FnTaskName(true) gives "UserActivityLogConversionTask.Task_Name" and FnTaskName() gives
        /// "Task_Name". Each method below builds its name the same way.
        /// </summary>
        public string FnGUID(bool includeTableName=false)
        {
            string name = "GUID";
            if(includeTableName){
                name = "UserActivityLogConversionTask." + name;
            }
            return name;
        }


        public string FnTaskName(bool includeTableName=false)
        {
            string name = "Task_Name";
            if(includeTableName){
                name = "UserActivityLogConversionTask." + name;
            }
            return name;
        }


        public string FnActivityStartDate(bool includeTableName=false)
        {
            string name = "Activity_Start_Date";
            if(includeTableName){
                name = "UserActivityLogConversionTask." + name;
            }
            return name;
        }


        public string FnActivityEndDate(bool includeTableName=false)
        {
            string name = "Activity_End_Date";
            if(includeTableName){
                name = "UserActivityLogConversionTask." + name;
            }
            return name;
        }


        public string FnRecordsToProcessPerIteration(bool includeTableName=false)
        {
            string name = "Records_To_Process_Per_Iteration";
            if(includeTableName){
                name = "UserActivityLogConversionTask." + name;
            }
            return name;
        }


        public string FnIsRecurringTask(bool includeTableName=false)
        {
            string name = "Is_Recurring_Task";
            if(includeTableName){
                name = "UserActivityLogConversionTask." + name;
            }
            return name;
        }


        public string FnDescription(bool includeTableName=false)
        {
            string name = "Description";
            if(includeTableName){
                name = "UserActivityLogConversionTask." + name;
            }
            return name;
        }


        public string FnStatus(bool includeTableName=false)
        {
            string name = "Status";
            if(includeTableName){
                name = "UserActivityLogConversionTask." + name;
            }
            return name;
        }

    }



    /// <summary>
    /// Status:Basic 
    /// Basic DTO of table [UserActivityLogConversionTask]
    /// </summary>
    [Serializable]
    [TableOrView("UserActivityLogConversionTask")]
    [NPoco.TableName("UserActivityLogConversionTask")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase,GUIDField
    {

        /// <summary>
        /// NPoco.ExplicitColumns limits NPoco to properties marked NPoco.Column. GUID is the key in
        /// both attribute sets, so renaming a column means editing both attributes on its property.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID
        {
            get;
            set;
        }
    
        [Column("Task_Name")]
        [NPoco.Column("Task_Name")]
        public string TaskName
        {
            get;
            set;
        }
    
        /// <summary>
        /// Both activity dates are nullable, so a task row can exist with no start or end date set.
        /// </summary>
        [Column("Activity_Start_Date")]
        [NPoco.Column("Activity_Start_Date")]
        public Nullable<DateTime> ActivityStartDate
        {
            get;
            set;
        }
    
        [Column("Activity_End_Date")]
        [NPoco.Column("Activity_End_Date")]
        public Nullable<DateTime> ActivityEndDate
        {
            get;
            set;
        }
    
        /// <summary>
        /// This is a non-nullable int, so a DTO created in code holds 0 here until it is assigned.
        /// The same applies to IsRecurringTask, which holds false until assigned.
        /// </summary>
        [Column("Records_To_Process_Per_Iteration")]
        [NPoco.Column("Records_To_Process_Per_Iteration")]
        public int RecordsToProcessPerIteration
        {
            get;
            set;
        }
    
        [Column("Is_Recurring_Task")]
        [NPoco.Column("Is_Recurring_Task")]
        public bool IsRecurringTask
        {
            get;
            set;
        }
    
        [Column("Description")]
        [NPoco.Column("Description")]
        public string Description
        {
            get;
            set;
        }
    
        /// <summary>
        /// Status is a nullable byte. It can be null, and when set it fits 0 to 255.
        /// </summary>
        [Column("Status")]
        [NPoco.Column("Status")]
        public Nullable<byte> Status
        {
            get;
            set;
        }


        /// <summary>
        /// Returns a shallow copy. Every property is a value type or a string, so changing the copy
        /// never alters the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }


    public class Compare
    {

        /// <summary>
        /// Compares every property in declaration order and stops at the first difference. Nullable
        /// values match only when both are null or both hold equal values. For example, a Status of
        /// null against a Status of 0 returns false. Text compares case-sensitively, so "Task" and
        /// "task" differ. Both arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first,DTOBasic second)
        {
    
            if(first.GUID != second.GUID)
                return false;
    
            if(first.TaskName != second.TaskName)
                return false;
    
            if(first.ActivityStartDate != second.ActivityStartDate)
                return false;
    
            if(first.ActivityEndDate != second.ActivityEndDate)
                return false;
    
            if(first.RecordsToProcessPerIteration != second.RecordsToProcessPerIteration)
                return false;
    
            if(first.IsRecurringTask != second.IsRecurringTask)
                return false;
    
            if(first.Description != second.Description)
                return false;
    
            if(first.Status != second.Status)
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
        /// Each call returns a new InstanceTableQuery, so no helper state is shared between
        /// callers.
        /// </summary>
        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            InstanceTableQuery<DTOBasic,SchemaName> ret = new InstanceTableQuery<DTOBasic,SchemaName>();

            return ret;
        }
    }


}
