/*
 * Maps rows of UserActivityLogRecordList, which combine GUID and RelatedGUID with the action name
 * and key, the activity date, the UserGUID with first and last names and an email address, and a
 * work order number. No primary key attribute is declared, so this type carries no key for NPoco.
 * Every setter stores the value and then calls MarkColumnModified with the matching column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UserActivityLogRecordList")]
    [ExplicitColumns]
    [DisplayModel]
    public class UserActivityLogRecordList : CairsDBRecord<UserActivityLogRecordList>
    {
        /// <summary>
        /// GUID, RelatedGUID and UserGUID are all non-nullable, so each defaults to Guid.Empty
        /// until it is assigned.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _RelatedGUID;
        [Column("RelatedGUID")]
        public System.Guid RelatedGUID
        {
            get { return _RelatedGUID; }
            set { _RelatedGUID = value; MarkColumnModified("RelatedGUID"); }
        }

        private string _Action_Name;
        [Column("Action_Name")]
        public string Action_Name
        {
            get { return _Action_Name; }
            set { _Action_Name = value; MarkColumnModified("Action_Name"); }
        }

        private string _Action_Key;
        [Column("Action_Key")]
        public string Action_Key
        {
            get { return _Action_Key; }
            set { _Action_Key = value; MarkColumnModified("Action_Key"); }
        }

        /// <summary>
        /// A non-nullable DateTime, so it holds DateTime.MinValue when never set.
        /// </summary>
        private System.DateTime _Activity_Date;
        [Column("Activity_Date")]
        public System.DateTime Activity_Date
        {
            get { return _Activity_Date; }
            set { _Activity_Date = value; MarkColumnModified("Activity_Date"); }
        }

        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        /// <summary>
        /// Email_Address is stored as given; nothing here checks its format.
        /// </summary>
        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private string _WorkOrderNumber;
        [Column("WorkOrderNumber")]
        public string WorkOrderNumber
        {
            get { return _WorkOrderNumber; }
            set { _WorkOrderNumber = value; MarkColumnModified("WorkOrderNumber"); }
        }
    }
}
