/*
 * Maps rows of the SwitchScriptHistory table into a record that holds request details (order
 * number, user, script and process names, request and start dates), a status byte, a return value
 * and three message columns. Every setter writes its backing field and reports its column name to
 * MarkColumnModified from CairsDBRecord. Only Column-tagged members map, because of
 * ExplicitColumns. The class declares no PrimaryKey attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchScriptHistory")]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchScriptHistory : CairsDBRecord<SwitchScriptHistory>
    {
        /// <summary>
        /// No constructor assigns GUID or SwitchGUID, so both keep their default value until a
        /// caller sets them. Being non-nullable, neither can carry NULL through this class.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        private string _Script_Name;
        [Column("Script_Name")]
        public string Script_Name
        {
            get { return _Script_Name; }
            set { _Script_Name = value; MarkColumnModified("Script_Name"); }
        }

        private string _Process_Name;
        [Column("Process_Name")]
        public string Process_Name
        {
            get { return _Process_Name; }
            set { _Process_Name = value; MarkColumnModified("Process_Name"); }
        }

        /// <summary>
        /// Request_Date is non-nullable while Start_Date is nullable, so only the start date can be
        /// NULL. An unset Request_Date holds DateTime's default value, not the current time.
        /// </summary>
        private System.DateTime _Request_Date;
        [Column("Request_Date")]
        public System.DateTime Request_Date
        {
            get { return _Request_Date; }
            set { _Request_Date = value; MarkColumnModified("Request_Date"); }
        }

        /// <summary>
        /// Status is a plain byte, so a record that never sets it carries 0. The column cannot be
        /// set to NULL through this property.
        /// </summary>
        private byte _Status;
        [Column("Status")]
        public byte Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        private System.DateTime? _Start_Date;
        [Column("Start_Date")]
        public System.DateTime? Start_Date
        {
            get { return _Start_Date; }
            set { _Start_Date = value; MarkColumnModified("Start_Date"); }
        }

        private string _Return_Value;
        [Column("Return_Value")]
        public string Return_Value
        {
            get { return _Return_Value; }
            set { _Return_Value = value; MarkColumnModified("Return_Value"); }
        }

        /// <summary>
        /// Notification, warning and error text sit in three separate nullable string columns, so a
        /// row may fill any combination of them, or none.
        /// </summary>
        private string _Notification_Message;
        [Column("Notification_Message")]
        public string Notification_Message
        {
            get { return _Notification_Message; }
            set { _Notification_Message = value; MarkColumnModified("Notification_Message"); }
        }

        private string _Warning_Message;
        [Column("Warning_Message")]
        public string Warning_Message
        {
            get { return _Warning_Message; }
            set { _Warning_Message = value; MarkColumnModified("Warning_Message"); }
        }

        private string _Error_Message;
        [Column("Error_Message")]
        public string Error_Message
        {
            get { return _Error_Message; }
            set { _Error_Message = value; MarkColumnModified("Error_Message"); }
        }
    }
}
