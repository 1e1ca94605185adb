/*
 * Holds the view name and its column names as string constants, one per column, for the code that
 * builds queries against this view. The SchemaName class in the same namespace reads each
 * constant, either alone or joined to the view name. These are C# constants, so their values are
 * copied into any compiled code that uses them, and a change here needs a rebuild of those
 * callers.
 */
namespace Unique.DTO.View.PreventiveMaintenanceJobGenTask {
    using System.Data.SqlClient;
    
    public class SchemaDef  {
        // Instance Column Names
        public const string TableOrViewName = "PreventiveMaintenanceJobGenTask";
        public const string FdGUID = "GUID";
        public const string FdPreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
        public const string FdSite = "Site";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdTaskType = "TaskType";
        public const string FdTaskStatus = "TaskStatus";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
        public const string FdTaskName = "Task_Name";
        public const string FdPriorityNumber = "Priority_Number";
        public const string FdTaskSubject = "Task_Subject";
        public const string FdOpenDate = "Open_Date";
        public const string FdDueDate = "Due_Date";
        public const string FdCloseDate = "Close_Date";
        public const string FdEstimatedHoursToComplete = "Estimated_Hours_To_Complete";
        public const string FdEstimatedDaysToComplete = "Estimated_Days_To_Complete";
        public const string FdGeneralTaskMisc1 = "General_Task_Misc_1";
        public const string FdGeneralTaskMisc2 = "General_Task_Misc_2";
        public const string FdGeneralTaskMisc3 = "General_Task_Misc_3";
        public const string FdGeneralTaskMisc4 = "General_Task_Misc_4";
        public const string FdGeneralTaskMisc5 = "General_Task_Misc_5";
        public const string FdTaskDescription = "Task_Description";
        public const string FdVendorAwardDate = "Vendor_Award_Date";
        public const string FdDeliveryDate = "Delivery_Date";
        
        
        

    }
}
