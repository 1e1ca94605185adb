/*
 * Maps a row of the SystemTaskListTasks table. Each task belongs to a group GUID and has a name,
 * an optional number, status and priority strings, a Completed flag, a URL, a description, owner
 * and assignee GUIDs, and four optional dates. Most optional values use nullable types so their
 * columns can hold null; Completed is a plain bool and defaults to false. The constructor supplies
 * the GUID key, and each setter reports its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemTaskListTasks")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemTaskListTask : CairsDBRecord<SystemTaskListTask>
    {
        public SystemTaskListTask()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// This is non-nullable, so a task always carries a group GUID value. A new instance holds
        /// Guid.Empty until it is assigned.
        /// </summary>
        private System.Guid _TaskGroupGUID;
        [Column("TaskGroupGUID")]
        public System.Guid TaskGroupGUID
        {
            get { return _TaskGroupGUID; }
            set { _TaskGroupGUID = value; MarkColumnModified("TaskGroupGUID"); }
        }

        private string _Task_Name;
        [Column("Task_Name")]
        public string Task_Name
        {
            get { return _Task_Name; }
            set { _Task_Name = value; MarkColumnModified("Task_Name"); }
        }

        /// <summary>
        /// This is nullable, so a task may have no number. Nothing in this class assigns or checks
        /// numbers.
        /// </summary>
        private int? _Task_Number;
        [Column("Task_Number")]
        public int? Task_Number
        {
            get { return _Task_Number; }
            set { _Task_Number = value; MarkColumnModified("Task_Number"); }
        }

        /// <summary>
        /// Status and Priority are free strings. This class enforces no fixed set of values.
        /// </summary>
        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private string _Priority;
        [Column("Priority")]
        public string Priority
        {
            get { return _Priority; }
            set { _Priority = value; MarkColumnModified("Priority"); }
        }

        /// <summary>
        /// Completed and Close_Date are separate columns, and setting one does not change the
        /// other.
        /// </summary>
        private bool _Completed;
        [Column("Completed")]
        public bool Completed
        {
            get { return _Completed; }
            set { _Completed = value; MarkColumnModified("Completed"); }
        }

        private string _Task_URL;
        [Column("Task_URL")]
        public string Task_URL
        {
            get { return _Task_URL; }
            set { _Task_URL = value; MarkColumnModified("Task_URL"); }
        }

        private string _Task_Description;
        [Column("Task_Description")]
        public string Task_Description
        {
            get { return _Task_Description; }
            set { _Task_Description = value; MarkColumnModified("Task_Description"); }
        }

        /// <summary>
        /// The Column attribute and the name passed to MarkColumnModified both read UserGuid, which
        /// differs in casing from the other GUID columns. Keep the two strings the same if either
        /// changes.
        /// </summary>
        private System.Guid? _UserGuid;
        [Column("UserGuid")]
        public System.Guid? UserGuid
        {
            get { return _UserGuid; }
            set { _UserGuid = value; MarkColumnModified("UserGuid"); }
        }

        private System.Guid? _Assigned_To;
        [Column("Assigned_To")]
        public System.Guid? Assigned_To
        {
            get { return _Assigned_To; }
            set { _Assigned_To = value; MarkColumnModified("Assigned_To"); }
        }

        /// <summary>
        /// The four dates are nullable and independent of each other. No ordering, such as
        /// Open_Date before Close_Date, is checked here.
        /// </summary>
        private System.DateTime? _Open_Date;
        [Column("Open_Date")]
        public System.DateTime? Open_Date
        {
            get { return _Open_Date; }
            set { _Open_Date = value; MarkColumnModified("Open_Date"); }
        }

        private System.DateTime? _Close_Date;
        [Column("Close_Date")]
        public System.DateTime? Close_Date
        {
            get { return _Close_Date; }
            set { _Close_Date = value; MarkColumnModified("Close_Date"); }
        }

        private System.DateTime? _Revision_Date;
        [Column("Revision_Date")]
        public System.DateTime? Revision_Date
        {
            get { return _Revision_Date; }
            set { _Revision_Date = value; MarkColumnModified("Revision_Date"); }
        }

        private System.DateTime? _Due_Date;
        [Column("Due_Date")]
        public System.DateTime? Due_Date
        {
            get { return _Due_Date; }
            set { _Due_Date = value; MarkColumnModified("Due_Date"); }
        }

        /// <summary>
        /// This is a nullable bool, so the column has three states: true, false, or null when it
        /// has never been set.
        /// </summary>
        private bool? _Is_Reported;
        [Column("Is_Reported")]
        public bool? Is_Reported
        {
            get { return _Is_Reported; }
            set { _Is_Reported = value; MarkColumnModified("Is_Reported"); }
        }
    }
}
