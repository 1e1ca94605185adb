/*
 * Maps one row of the PreventiveMaintenanceJobList view onto DTOBasic through two parallel
 * attribute sets: the project's TableOrView/Column attributes and NPoco's TableName/Column
 * attributes. Query wraps DTOBasic in CommonQuery for querying this view.
 */
#region using...

using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using System;

#endregion

namespace Unique.DTO.View.PreventiveMaintenanceJobList
{
    /// <summary>
    /// With NPoco.ExplicitColumns, NPoco maps only properties that carry NPoco.Column. Every new
    /// property needs both Column attributes, with the same column name, to be read by both
    /// mappers.
    /// </summary>
    [Serializable]
    [TableOrView("PreventiveMaintenanceJobList")]

    [NPoco.TableName("PreventiveMaintenanceJobList")] // For NPoco ...
    [NPoco.ExplicitColumns] // For NPoco ...
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region IDTOBase Members...

        [NPoco.Column("GUID")]
        [Column("GUID")] public Guid GUID { get; set; }

        #endregion

        #region Columns...

        [NPoco.Column("Preventive_Maintenance_Job_Name")]
        [Column("Preventive_Maintenance_Job_Name")]
        public string PreventiveMaintenanceJobName { get; set; }

        [NPoco.Column("Preventive_Maintenance_Job_Type")]
        [Column("Preventive_Maintenance_Job_Type")]
        public string PreventiveMaintenanceJobType { get; set; }

        [NPoco.Column("Preventive_Maintenance_Job_Description")]
        [Column("Preventive_Maintenance_Job_Description")]
        public string PreventiveMaintenanceJobDescription { get; set; }

        /// <summary>
        /// This column is a non-nullable bool, like the email and notification flags below. The
        /// schedule columns after them are nullable and can hold database NULL.
        /// </summary>
        [NPoco.Column("Start_Order_or_Trouble_For_Job")]
        [Column("Start_Order_or_Trouble_For_Job")]
        public bool StartOrderorTroubleForJob { get; set; }

        [NPoco.Column("Send_Email_For_Job")]
        [Column("Send_Email_For_Job")] public bool SendEmailForJob { get; set; }

        [NPoco.Column("Show_Notification_For_Job")]
        [Column("Show_Notification_For_Job")] public bool ShowNotificationForJob { get; set; }

        [NPoco.Column("Initial_Start_Date")]
        [Column("Initial_Start_Date")] public DateTime? InitialStartDate { get; set; }

        [NPoco.Column("Scheduled_Month")]
        [Column("Scheduled_Month")] public byte? ScheduledMonth { get; set; }

        [NPoco.Column("Scheduled_Day_of_Month")]
        [Column("Scheduled_Day_of_Month")] public byte? ScheduledDayofMonth { get; set; }

        [NPoco.Column("Scheduled_Day_of_Week")]
        [Column("Scheduled_Day_of_Week")] public byte? ScheduledDayofWeek { get; set; }

        /// <summary>
        /// The start time is kept as a string, not as a time type. Any parsing or formatting is
        /// left to the code that reads it.
        /// </summary>
        [NPoco.Column("Scheduled_Start_Time")]
        [Column("Scheduled_Start_Time")] public string ScheduledStartTime { get; set; }

        #endregion

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every field here is a value type or an immutable
        /// string, so changing the copy's properties never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds nothing to CommonQuery; it only fixes the row type to DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
