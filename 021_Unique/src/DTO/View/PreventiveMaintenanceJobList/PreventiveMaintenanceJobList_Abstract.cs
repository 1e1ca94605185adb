/*
 * Gives the column names of the PreventiveMaintenanceJobList view in two forms. SchemaDef holds
 * them as constants, and SchemaName returns them from methods, bare or prefixed with
 * "PreventiveMaintenanceJobList.". These strings must match the Column attributes on DTOBasic in
 * the same namespace, because nothing in code ties them together. Each name appears once as a
 * constant and twice in its method, so a rename touches three literals here plus two attributes on
 * the DTO.
 */
#region using...

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;

#endregion

namespace Unique.DTO.View.PreventiveMaintenanceJobList
{
    /// <summary>
    /// Constants are copied into calling assemblies at compile time. After a change, code that uses
    /// them keeps the old value until it is rebuilt. Values match the Column attributes on DTOBasic
    /// one for one.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = @"PreventiveMaintenanceJobList";
        public const string FdGUID = @"GUID";
        public const string FdPreventiveMaintenanceJobName = @"Preventive_Maintenance_Job_Name";
        public const string FdPreventiveMaintenanceJobType = @"Preventive_Maintenance_Job_Type";
        public const string FdPreventiveMaintenanceJobDescription = @"Preventive_Maintenance_Job_Description";
        /// <summary>
        /// The lowercase "or" in "Start_Order_or_Trouble_For_Job" is part of the column name and
        /// must be kept exactly.
        /// </summary>
        public const string FdStartOrderorTroubleForJob = @"Start_Order_or_Trouble_For_Job";
        public const string FdSendEmailForJob = @"Send_Email_For_Job";
        public const string FdShowNotificationForJob = @"Show_Notification_For_Job";
        public const string FdInitialStartDate = @"Initial_Start_Date";
        public const string FdScheduledMonth = @"Scheduled_Month";
        public const string FdScheduledDayofMonth = @"Scheduled_Day_of_Month";
        public const string FdScheduledDayofWeek = @"Scheduled_Day_of_Week";
        public const string FdScheduledStartTime = @"Scheduled_Start_Time";
    }

    /// <summary>
    /// SchemaName has no fields. Callers create an instance only to reach the methods, and any
    /// instance gives the same results.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return @"PreventiveMaintenanceJobList";
        }

        #region Columns...
        /// <summary>
        /// When includeTableName is true, the whole qualified name is a separate literal.
        /// FnGUID(true) returns "PreventiveMaintenanceJobList.GUID", and FnGUID() returns "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = @"GUID";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobList.GUID";
            return fieldName;
        }

        public string FnPreventiveMaintenanceJobName(bool includeTableName = false)
        {
            string fieldName = @"Preventive_Maintenance_Job_Name";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobList.Preventive_Maintenance_Job_Name";
            return fieldName;
        }

        public string FnPreventiveMaintenanceJobType(bool includeTableName = false)
        {
            string fieldName = @"Preventive_Maintenance_Job_Type";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobList.Preventive_Maintenance_Job_Type";
            return fieldName;
        }

        public string FnPreventiveMaintenanceJobDescription(bool includeTableName = false)
        {
            string fieldName = @"Preventive_Maintenance_Job_Description";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobList.Preventive_Maintenance_Job_Description";
            return fieldName;
        }

        /// <summary>
        /// FnStartOrderorTroubleForJob(true) returns
        /// "PreventiveMaintenanceJobList.Start_Order_or_Trouble_For_Job". The bare form is the same
        /// string after the dot.
        /// </summary>
        public string FnStartOrderorTroubleForJob(bool includeTableName = false)
        {
            string fieldName = @"Start_Order_or_Trouble_For_Job";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobList.Start_Order_or_Trouble_For_Job";
            return fieldName;
        }

        public string FnSendEmailForJob(bool includeTableName = false)
        {
            string fieldName = @"Send_Email_For_Job";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobList.Send_Email_For_Job";
            return fieldName;
        }

        public string FnShowNotificationForJob(bool includeTableName = false)
        {
            string fieldName = @"Show_Notification_For_Job";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobList.Show_Notification_For_Job";
            return fieldName;
        }

        public string FnInitialStartDate(bool includeTableName = false)
        {
            string fieldName = @"Initial_Start_Date";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobList.Initial_Start_Date";
            return fieldName;
        }

        /// <summary>
        /// The three schedule columns map to nullable byte properties on DTOBasic. This method only
        /// supplies the name and does not constrain the values.
        /// </summary>
        public string FnScheduledMonth(bool includeTableName = false)
        {
            string fieldName = @"Scheduled_Month";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobList.Scheduled_Month";
            return fieldName;
        }

        public string FnScheduledDayofMonth(bool includeTableName = false)
        {
            string fieldName = @"Scheduled_Day_of_Month";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobList.Scheduled_Day_of_Month";
            return fieldName;
        }

        public string FnScheduledDayofWeek(bool includeTableName = false)
        {
            string fieldName = @"Scheduled_Day_of_Week";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobList.Scheduled_Day_of_Week";
            return fieldName;
        }

        /// <summary>
        /// This is the last column method. FnScheduledStartTime() returns "Scheduled_Start_Time".
        /// The DTO reads this column as a string.
        /// </summary>
        public string FnScheduledStartTime(bool includeTableName = false)
        {
            string fieldName = @"Scheduled_Start_Time";
            if (includeTableName)
                fieldName = "PreventiveMaintenanceJobList.Scheduled_Start_Time";
            return fieldName;
        }

        #endregion
    }
}
