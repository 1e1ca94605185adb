/*
 * Maps one row of the Cisco_Data_Change table, whose name differs from the class name. The row
 * ties a switch to a last update time and four change-id strings: Queue_Id, First_Change_Id,
 * Last_Change_Id and Next_Start_Change_Id. The key is a GUID made in the constructor, and each
 * setter flags its column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Cisco_Data_Change")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoDataChange : CairsDBRecord<CiscoDataChange>
    {
        public CiscoDataChange()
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
        /// The column is spelled SwitchGuid here, not SwitchGUID as in the other records. Keep this
        /// spelling in both the Column attribute and the MarkColumnModified string.
        /// </summary>
        private System.Guid _SwitchGuid;
        [Column("SwitchGuid")]
        public System.Guid SwitchGuid
        {
            get { return _SwitchGuid; }
            set { _SwitchGuid = value; MarkColumnModified("SwitchGuid"); }
        }

        /// <summary>
        /// This is not nullable, so a record whose date was never set holds default(DateTime), the
        /// smallest DateTime value, rather than null.
        /// </summary>
        private System.DateTime _Last_Update_Date;
        [Column("Last_Update_Date")]
        public System.DateTime Last_Update_Date
        {
            get { return _Last_Update_Date; }
            set { _Last_Update_Date = value; MarkColumnModified("Last_Update_Date"); }
        }

        private string _Queue_Id;
        [Column("Queue_Id")]
        public string Queue_Id
        {
            get { return _Queue_Id; }
            set { _Queue_Id = value; MarkColumnModified("Queue_Id"); }
        }

        /// <summary>
        /// The ids are kept as text, and this class does no parsing or ordering of them.
        /// </summary>
        private string _First_Change_Id;
        [Column("First_Change_Id")]
        public string First_Change_Id
        {
            get { return _First_Change_Id; }
            set { _First_Change_Id = value; MarkColumnModified("First_Change_Id"); }
        }

        private string _Last_Change_Id;
        [Column("Last_Change_Id")]
        public string Last_Change_Id
        {
            get { return _Last_Change_Id; }
            set { _Last_Change_Id = value; MarkColumnModified("Last_Change_Id"); }
        }

        private string _Next_Start_Change_Id;
        [Column("Next_Start_Change_Id")]
        public string Next_Start_Change_Id
        {
            get { return _Next_Start_Change_Id; }
            set { _Next_Start_Change_Id = value; MarkColumnModified("Next_Start_Change_Id"); }
        }
    }
}
