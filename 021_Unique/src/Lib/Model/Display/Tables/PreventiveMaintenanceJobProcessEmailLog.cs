/*
 * Maps one row of the PreventiveMaintenanceJobProcessEmailLog table to an object, with each
 * property backed by a private field. Every setter stores the value, then passes its column name
 * to MarkColumnModified, so the base record is told which columns a caller has assigned. The
 * PrimaryKey attribute turns auto-increment off. The constructor therefore supplies the key itself
 * by assigning a fresh Guid through the GUID setter, so each new instance starts with its own key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobProcessEmailLog")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobProcessEmailLog : CairsDBRecord<PreventiveMaintenanceJobProcessEmailLog>
    {
        /// <summary>
        /// The key is assigned through the setter, so it is also passed to MarkColumnModified at
        /// construction. A loader that assigns GUID afterwards replaces this generated value.
        /// </summary>
        public PreventiveMaintenanceJobProcessEmailLog()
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

        private System.Guid _PreventiveMaintenanceJobProcessMainGUID;
        [Column("PreventiveMaintenanceJobProcessMainGUID")]
        public System.Guid PreventiveMaintenanceJobProcessMainGUID
        {
            get { return _PreventiveMaintenanceJobProcessMainGUID; }
            set { _PreventiveMaintenanceJobProcessMainGUID = value; MarkColumnModified("PreventiveMaintenanceJobProcessMainGUID"); }
        }

        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private System.DateTime _Send_Date_and_Time;
        [Column("Send_Date_and_Time")]
        public System.DateTime Send_Date_and_Time
        {
            get { return _Send_Date_and_Time; }
            set { _Send_Date_and_Time = value; MarkColumnModified("Send_Date_and_Time"); }
        }

        /// <summary>
        /// Stored as a raw byte, so any value from 0 to 255 is accepted. Nothing in this class
        /// limits it to a fixed set of codes, and a new instance reads 0 until it is assigned.
        /// </summary>
        private byte _Email_Send_Status;
        [Column("Email_Send_Status")]
        public byte Email_Send_Status
        {
            get { return _Email_Send_Status; }
            set { _Email_Send_Status = value; MarkColumnModified("Email_Send_Status"); }
        }

        private string _Error_Message;
        [Column("Error_Message")]
        public string Error_Message
        {
            get { return _Error_Message; }
            set { _Error_Message = value; MarkColumnModified("Error_Message"); }
        }

        private string _Error_Detail;
        [Column("Error_Detail")]
        public string Error_Detail
        {
            get { return _Error_Detail; }
            set { _Error_Detail = value; MarkColumnModified("Error_Detail"); }
        }
    }
}
