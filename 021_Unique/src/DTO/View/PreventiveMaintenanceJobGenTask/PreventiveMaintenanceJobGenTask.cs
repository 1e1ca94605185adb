/*
 * Maps one row of the PreventiveMaintenanceJobGenTask view to DTOBasic, with Query typing the
 * shared query base to it. Unlike the other views, there is no SchemaDef or SchemaName here: every
 * column name is written as a literal directly in the attributes, twice per property. Renaming a
 * column therefore means editing both attributes on its property. Optional numbers and dates use
 * Nullable types, so they can be empty.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.PreventiveMaintenanceJobGenTask
{
    /// <summary>
    /// The view name also appears twice, as a literal in TableOrView and in the NPoco-namespaced
    /// TableName, and the two must match.
    /// </summary>
    [Serializable]
    [TableOrView("PreventiveMaintenanceJobGenTask")]

    [Unique.Lib.NPoco.TableName("PreventiveMaintenanceJobGenTask")]
    [Unique.Lib.NPoco.ExplicitColumns]
    public class DTOBasic:IDTOBase ,GUIDField
    {
        /// <summary>
        /// The two Column attributes on each property repeat the same literal; a typo in only one
        /// leaves the two mappings pointing at different columns.
        /// </summary>
        [Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID 
        { get; set; }

        [Column("PreventiveMaintenanceJobGUID")]
        [Unique.Lib.NPoco.Column("PreventiveMaintenanceJobGUID")]
        public System.Guid PreventiveMaintenanceJobGUID 
        { get; set; }

        [Column("Site")]
        [Unique.Lib.NPoco.Column("Site")]
        public string Site 
        { get; set; }

        [Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName 
        { get; set; }

        [Column("TaskType")]
        [Unique.Lib.NPoco.Column("TaskType")]
        public string TaskType 
        { get; set; }

        [Column("TaskStatus")]
        [Unique.Lib.NPoco.Column("TaskStatus")]
        public string TaskStatus 
        { get; set; }

        [Column("First_Name")]
        [Unique.Lib.NPoco.Column("First_Name")]
        public string FirstName 
        { get; set; }

        [Column("Last_Name")]
        [Unique.Lib.NPoco.Column("Last_Name")]
        public string LastName 
        { get; set; }

        [Column("Task_Name")]
        [Unique.Lib.NPoco.Column("Task_Name")]
        public string TaskName 
        { get; set; }

        /// <summary>
        /// Nullable&lt;Int32&gt; lets this property hold null as well as a number; the two estimate
        /// columns are typed the same way.
        /// </summary>
        [Column("Priority_Number")]
        [Unique.Lib.NPoco.Column("Priority_Number")]
        public System.Nullable<Int32> PriorityNumber 
        { get; set; }

        [Column("Task_Subject")]
        [Unique.Lib.NPoco.Column("Task_Subject")]
        public string TaskSubject 
        { get; set; }

        /// <summary>
        /// Each date column is a Nullable&lt;DateTime&gt;, so a job task without an open, due,
        /// close, award or delivery date can leave that property null.
        /// </summary>
        [Column("Open_Date")]
        [Unique.Lib.NPoco.Column("Open_Date")]
        public System.Nullable<System.DateTime> OpenDate 
        { get; set; }

        [Column("Due_Date")]
        [Unique.Lib.NPoco.Column("Due_Date")]
        public System.Nullable<System.DateTime> DueDate 
        { get; set; }

        [Column("Close_Date")]
        [Unique.Lib.NPoco.Column("Close_Date")]
        public System.Nullable<System.DateTime> CloseDate 
        { get; set; }

        [Column("Estimated_Hours_To_Complete")]
        [Unique.Lib.NPoco.Column("Estimated_Hours_To_Complete")]
        public System.Nullable<Int32> EstimatedHoursToComplete 
        { get; set; }

        [Column("Estimated_Days_To_Complete")]
        [Unique.Lib.NPoco.Column("Estimated_Days_To_Complete")]
        public System.Nullable<Int32> EstimatedDaysToComplete 
        { get; set; }

        /// <summary>
        /// The five General_Task_Misc_ columns are plain strings, numbered 1 to 5.
        /// </summary>
        [Column("General_Task_Misc_1")]
        [Unique.Lib.NPoco.Column("General_Task_Misc_1")]
        public string GeneralTaskMisc1 
        { get; set; }

        [Column("General_Task_Misc_2")]
        [Unique.Lib.NPoco.Column("General_Task_Misc_2")]
        public string GeneralTaskMisc2 
        { get; set; }

        [Column("General_Task_Misc_3")]
        [Unique.Lib.NPoco.Column("General_Task_Misc_3")]
        public string GeneralTaskMisc3 
        { get; set; }

        [Column("General_Task_Misc_4")]
        [Unique.Lib.NPoco.Column("General_Task_Misc_4")]
        public string GeneralTaskMisc4 
        { get; set; }

        [Column("General_Task_Misc_5")]
        [Unique.Lib.NPoco.Column("General_Task_Misc_5")]
        public string GeneralTaskMisc5 
        { get; set; }

        [Column("Task_Description")]
        [Unique.Lib.NPoco.Column("Task_Description")]
        public string TaskDescription 
        { get; set; }

        [Column("Vendor_Award_Date")]
        [Unique.Lib.NPoco.Column("Vendor_Award_Date")]
        public System.Nullable<System.DateTime> VendorAwardDate 
        { get; set; }

        [Column("Delivery_Date")]
        [Unique.Lib.NPoco.Column("Delivery_Date")]
        public System.Nullable<System.DateTime> DeliveryDate 
        { get; set; }


        /// <summary>
        /// Makes a shallow copy. The Guid and Nullable values are copied and the strings are shared
        /// but immutable, so the copy can be edited without affecting the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }

    /// <summary>
    /// The empty body only fixes CommonQuery's type argument to this DTOBasic.
    /// </summary>
    public class Query:Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {


    }
}
