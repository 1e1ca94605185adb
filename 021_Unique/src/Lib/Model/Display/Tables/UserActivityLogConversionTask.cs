/*
 * Maps rows of UserActivityLogConversionTask, keyed by an application-generated GUID that the
 * constructor creates. The columns hold a task name, optional start and end times, a per-iteration
 * record count, a recurring flag, a description and a nullable status byte. Each setter stores its
 * value and then passes the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserActivityLogConversionTask")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UserActivityLogConversionTask : CairsDBRecord<UserActivityLogConversionTask>
    {
        /// <summary>
        /// A new Guid is generated per instance and set through the property, so the key column
        /// counts as modified from construction onward.
        /// </summary>
        public UserActivityLogConversionTask()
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

        private string _Task_Name;
        [Column("Task_Name")]
        public string Task_Name
        {
            get { return _Task_Name; }
            set { _Task_Name = value; MarkColumnModified("Task_Name"); }
        }

        private System.DateTime? _Activity_Start_Date;
        [Column("Activity_Start_Date")]
        public System.DateTime? Activity_Start_Date
        {
            get { return _Activity_Start_Date; }
            set { _Activity_Start_Date = value; MarkColumnModified("Activity_Start_Date"); }
        }

        private System.DateTime? _Activity_End_Date;
        [Column("Activity_End_Date")]
        public System.DateTime? Activity_End_Date
        {
            get { return _Activity_End_Date; }
            set { _Activity_End_Date = value; MarkColumnModified("Activity_End_Date"); }
        }

        /// <summary>
        /// A non-nullable int that defaults to 0. The setter accepts 0 or negative counts
        /// unchanged, so any limit on the batch size must be applied by whatever reads it.
        /// </summary>
        private int _Records_To_Process_Per_Iteration;
        [Column("Records_To_Process_Per_Iteration")]
        public int Records_To_Process_Per_Iteration
        {
            get { return _Records_To_Process_Per_Iteration; }
            set { _Records_To_Process_Per_Iteration = value; MarkColumnModified("Records_To_Process_Per_Iteration"); }
        }

        /// <summary>
        /// Defaults to false until assigned, and the column has no null state.
        /// </summary>
        private bool _Is_Recurring_Task;
        [Column("Is_Recurring_Task")]
        public bool Is_Recurring_Task
        {
            get { return _Is_Recurring_Task; }
            set { _Is_Recurring_Task = value; MarkColumnModified("Is_Recurring_Task"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// Status is byte?, so null means no status was stored, which is distinct from 0. Non-null
        /// values range from 0 to 255.
        /// </summary>
        private byte? _Status;
        [Column("Status")]
        public byte? Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }
    }
}
