/*
 * Maps a row of the SystemTaskListGroups table (the table name is plural) holding a task group
 * name under a GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SystemTaskListGroups")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SystemTaskListGroup : CairsDBRecord<SystemTaskListGroup>
    {
        /// <summary>
        /// The GUID is assigned through the setter, so every new instance starts with the GUID
        /// column marked as modified.
        /// </summary>
        public SystemTaskListGroup()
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

        private string _Task_Group_Name;
        [Column("Task_Group_Name")]
        public string Task_Group_Name
        {
            get { return _Task_Group_Name; }
            set { _Task_Group_Name = value; MarkColumnModified("Task_Group_Name"); }
        }
    }
}
