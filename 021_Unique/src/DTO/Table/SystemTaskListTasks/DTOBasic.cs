/*
 * Maps one SystemTaskListTasks row, keyed by its own GUID and carrying a TaskGroupGUID, for the
 * NPoco mapper and the reflection DTO layer. Besides text columns for name, status, priority, URL
 * and description, it holds an optional task number, a completion flag, two optional GUIDs, four
 * optional dates and an optional reported flag. Compare.IsMatch checks every one of these columns,
 * and SchemaName returns their database names.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

// This file is generated from the table database
namespace Unique.DTO.Table.SystemTaskListTasks
{
    [Serializable]
    [TableOrView("SystemTaskListTasks")]
    [TableName("SystemTaskListTasks"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")] public Guid GUID { get; set; }

        /// <summary>
        /// TaskGroupGUID is a non-nullable Guid, so it can never be null here; a new instance holds
        /// Guid.Empty until it is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("TaskGroupGUID")]
        [Unique.Lib.NPoco.Column("TaskGroupGUID")] public Guid TaskGroupGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Task_Name")]
        [Unique.Lib.NPoco.Column("Task_Name")] public string TaskName { get; set; }

        /// <summary>
        /// Task_Number is int?, so a task can have no number. That is different from 0, and Compare
        /// keeps the two apart.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Task_Number")]
        [Unique.Lib.NPoco.Column("Task_Number")] public int? TaskNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Status")]
        [Unique.Lib.NPoco.Column("Status")] public string Status { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Priority")]
        [Unique.Lib.NPoco.Column("Priority")] public string Priority { get; set; }

        /// <summary>
        /// Completed is a plain bool that starts as false. IsReported below is bool?, so it can
        /// also be null, which gives it three states.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Completed")]
        [Unique.Lib.NPoco.Column("Completed")] public bool Completed { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Task_URL")]
        [Unique.Lib.NPoco.Column("Task_URL")] public string TaskURL { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Task_Description")]
        [Unique.Lib.NPoco.Column("Task_Description")] public string TaskDescription { get; set; }

        /// <summary>
        /// UserGuid and AssignedTo are optional GUIDs. Null means no value, and Compare treats null
        /// as equal only to another null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("UserGuid")]
        [Unique.Lib.NPoco.Column("UserGuid")] public Guid? UserGuid { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Assigned_To")]
        [Unique.Lib.NPoco.Column("Assigned_To")] public Guid? AssignedTo { get; set; }

        /// <summary>
        /// Open, close, revision and due dates are each DateTime?, so any of them can be missing on
        /// its own. Nothing here checks their order.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Open_Date")]
        [Unique.Lib.NPoco.Column("Open_Date")] public DateTime? OpenDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Close_Date")]
        [Unique.Lib.NPoco.Column("Close_Date")] public DateTime? CloseDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Revision_Date")]
        [Unique.Lib.NPoco.Column("Revision_Date")] public DateTime? RevisionDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Due_Date")]
        [Unique.Lib.NPoco.Column("Due_Date")] public DateTime? DueDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Is_Reported")]
        [Unique.Lib.NPoco.Column("Is_Reported")] public bool? IsReported { get; set; }

        /// <summary>
        /// Shallow copy. Every field is a value type, a nullable value type or an immutable string,
        /// so editing the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
