/*
 * Maps rows of the ServiceManagerStatusView table or view to DTOBasic objects. Each object holds
 * one service action's schedule settings (wait, cycle, startup type, notification level, disabled
 * flag), its last start and completion times, its reported status, and its progress counters.
 * SchemaDef gives the column names as constants, and SchemaName returns them at run time, bare or
 * table-qualified. DTOBasic binds each property to the same names through two Column attributes.
 * Query is an empty subclass of CommonQuery typed to DTOBasic, so any querying behavior comes from
 * that base. A column change must be made in SchemaDef, SchemaName and DTOBasic alike.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib;
namespace Unique.DTO.View.ServiceManagerStatusView
{
    #region DTOs

    //********************************
    //******** Schema Definition *****
    //********************************
    #region Schema Definition
    public class SchemaDef
    {
        /// <summary>
        /// These constants are compiled into callers, so changing one means rebuilding any assembly
        /// that uses it.
        /// </summary>
        public const string TableOrViewName = "ServiceManagerStatusView";
        public const string FdGUID = "GUID";
        public const string FdServiceActionName = "Service_Action_Name";
        /// <summary>
        /// The Sec suffix in the name marks these two columns as second counts. The matching
        /// properties are int?, so null means no value is stored.
        /// </summary>
        public const string FdStartWaitTimeSec = "Start_Wait_Time_Sec";
        public const string FdCyclePeriodSec = "Cycle_Period_Sec";
        public const string FdStartupType = "Startup_Type";
        public const string FdNotificationLevel = "Notification_Level";
        public const string FdDisabled = "Disabled";
        public const string FdDateLastStarted = "Date_Last_Started";
        public const string FdDateLastCompleted = "Date_Last_Completed";
        public const string FdLastReportedStatus = "Last_Reported_Status";
        public const string FdStatusLastUpdatedDate = "Status_Last_Updated_Date";
        public const string FdProcessCurrentRecord = "Process_Current_Record";
        public const string FdTotalRecordsToProcess = "Total_Records_To_Process";
        public const string FdAdditionalProcessInformation = "Additional_Process_Information";
        public const string FdNextExpectedProcessRunTime = "Next_Expected_Process_Run_Time";
    }
    #endregion

    //********************************
    //******** Schema DB Name  **************
    //********************************
    #region Schema DB Name 
    public class SchemaName
    {

        /// <summary>
        /// This is an instance method with no state. A SchemaName object must be created before any
        /// of these names can be read.
        /// </summary>
        public string TableOrViewName() { return "ServiceManagerStatusView"; }
        /// <summary>
        /// Every Fn method follows the same pattern. With includeTableName false (the default) it
        /// returns only the column name. With true it joins the table name and the column name with
        /// a dot, e.g. FnGUID(true) returns "ServiceManagerStatusView.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var val = "GUID";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnServiceActionName(bool includeTableName = false)
        {
            var val = "Service_Action_Name";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        /// <summary>
        /// For example, FnStartWaitTimeSec(true) returns
        /// "ServiceManagerStatusView.Start_Wait_Time_Sec". Qualified names are useful where another
        /// table with the same column name appears in one statement.
        /// </summary>
        public string FnStartWaitTimeSec(bool includeTableName = false)
        {
            var val = "Start_Wait_Time_Sec";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnCyclePeriodSec(bool includeTableName = false)
        {
            var val = "Cycle_Period_Sec";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnStartupType(bool includeTableName = false)
        {
            var val = "Startup_Type";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnNotificationLevel(bool includeTableName = false)
        {
            var val = "Notification_Level";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnDisabled(bool includeTableName = false)
        {
            var val = "Disabled";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnDateLastStarted(bool includeTableName = false)
        {
            var val = "Date_Last_Started";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnDateLastCompleted(bool includeTableName = false)
        {
            var val = "Date_Last_Completed";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnLastReportedStatus(bool includeTableName = false)
        {
            var val = "Last_Reported_Status";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnStatusLastUpdatedDate(bool includeTableName = false)
        {
            var val = "Status_Last_Updated_Date";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnProcessCurrentRecord(bool includeTableName = false)
        {
            var val = "Process_Current_Record";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnTotalRecordsToProcess(bool includeTableName = false)
        {
            var val = "Total_Records_To_Process";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnAdditionalProcessInformation(bool includeTableName = false)
        {
            var val = "Additional_Process_Information";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }
        public string FnNextExpectedProcessRunTime(bool includeTableName = false)
        {
            var val = "Next_Expected_Process_Run_Time";
            return includeTableName ?  string.Format("{0}.{1}", "ServiceManagerStatusView", val) : val;
        }

    };

    #endregion

    #region DTOBasic



    /// <summary>
    /// The table name appears here twice, in two attributes, and also as literals in SchemaDef and
    /// SchemaName. Under ExplicitColumns, only properties with a Column attribute are mapped, so a
    /// new property needs both attributes to be read.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("ServiceManagerStatusView")]
    [TableName("ServiceManagerStatusView")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The clone is shallow. Every property is a value type or an immutable string, so editing
        /// the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
        //********************************
        //********* Properties **********
        //********************************
        #region Properties

        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Lib.NPoco.Column("Service_Action_Name")]
        [Unique.Utilities.DTO.Reflection.Column("Service_Action_Name")]
        public string ServiceActionName { get; set; }

        /// <summary>
        /// Both interval values are nullable ints, so a missing setting is null, not 0.
        /// </summary>
        [Unique.Lib.NPoco.Column("Start_Wait_Time_Sec")]
        [Unique.Utilities.DTO.Reflection.Column("Start_Wait_Time_Sec")]
        public int? StartWaitTimeSec { get; set; }

        [Unique.Lib.NPoco.Column("Cycle_Period_Sec")]
        [Unique.Utilities.DTO.Reflection.Column("Cycle_Period_Sec")]
        public int? CyclePeriodSec { get; set; }

        /// <summary>
        /// StartupType and NotificationLevel are non-nullable bytes, limited to 0 to 255, and a new
        /// instance starts them at 0. The code here gives no meaning to any of their values.
        /// </summary>
        [Unique.Lib.NPoco.Column("Startup_Type")]
        [Unique.Utilities.DTO.Reflection.Column("Startup_Type")]
        public byte StartupType { get; set; }

        [Unique.Lib.NPoco.Column("Notification_Level")]
        [Unique.Utilities.DTO.Reflection.Column("Notification_Level")]
        public byte NotificationLevel { get; set; }

        /// <summary>
        /// This is a nullable bool, so it has three states: true, false, or null when the column
        /// has no value.
        /// </summary>
        [Unique.Lib.NPoco.Column("Disabled")]
        [Unique.Utilities.DTO.Reflection.Column("Disabled")]
        public bool? Disabled { get; set; }

        /// <summary>
        /// These timestamps and StatusLastUpdatedDate are all DateTime?, so a service that has
        /// never started or completed shows null.
        /// </summary>
        [Unique.Lib.NPoco.Column("Date_Last_Started")]
        [Unique.Utilities.DTO.Reflection.Column("Date_Last_Started")]
        public DateTime? DateLastStarted { get; set; }

        [Unique.Lib.NPoco.Column("Date_Last_Completed")]
        [Unique.Utilities.DTO.Reflection.Column("Date_Last_Completed")]
        public DateTime? DateLastCompleted { get; set; }

        /// <summary>
        /// Unlike the two byte settings above, this status is nullable. Null means no status has
        /// been reported.
        /// </summary>
        [Unique.Lib.NPoco.Column("Last_Reported_Status")]
        [Unique.Utilities.DTO.Reflection.Column("Last_Reported_Status")]
        public byte? LastReportedStatus { get; set; }

        [Unique.Lib.NPoco.Column("Status_Last_Updated_Date")]
        [Unique.Utilities.DTO.Reflection.Column("Status_Last_Updated_Date")]
        public DateTime? StatusLastUpdatedDate { get; set; }

        /// <summary>
        /// Progress is split into a current record and a total, both int? with no link enforced
        /// here. Code that computes a ratio must allow for a null or zero total, e.g. 50 of 200
        /// gives 25%.
        /// </summary>
        [Unique.Lib.NPoco.Column("Process_Current_Record")]
        [Unique.Utilities.DTO.Reflection.Column("Process_Current_Record")]
        public int? ProcessCurrentRecord { get; set; }

        [Unique.Lib.NPoco.Column("Total_Records_To_Process")]
        [Unique.Utilities.DTO.Reflection.Column("Total_Records_To_Process")]
        public int? TotalRecordsToProcess { get; set; }

        /// <summary>
        /// This is free text. It can be null like any string property.
        /// </summary>
        [Unique.Lib.NPoco.Column("Additional_Process_Information")]
        [Unique.Utilities.DTO.Reflection.Column("Additional_Process_Information")]
        public string AdditionalProcessInformation { get; set; }

        /// <summary>
        /// Nullable, so no expected next run reads back as null.
        /// </summary>
        [Unique.Lib.NPoco.Column("Next_Expected_Process_Run_Time")]
        [Unique.Utilities.DTO.Reflection.Column("Next_Expected_Process_Run_Time")]
        public DateTime? NextExpectedProcessRunTime { get; set; }

        #endregion

    }
    #endregion

    //********************************
    //******** DTO  Query     ********
    //********************************
    #region DTOQuery
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }
    #endregion

    #endregion
}
