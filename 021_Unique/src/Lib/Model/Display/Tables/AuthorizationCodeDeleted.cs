/*
 * Maps the AuthorizationCodeDeleted table, keyed by GUID, which holds a copy of an authorization
 * code's data together with the user name and the deletion date. Unlike AuthorizationCode, it
 * stores the switch, account, organization, subscriber and class entries as text rather than as
 * GUID references. A row therefore still reads without those related records. The constructor
 * generates the key, and setters record columns through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AuthorizationCodeDeleted")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AuthorizationCodeDeleted : CairsDBRecord<AuthorizationCodeDeleted>
    {
        /// <summary>
        /// Creates a new random key, so a deleted-code row gets a GUID of its own rather than the
        /// original code's GUID unless a caller assigns it.
        /// </summary>
        public AuthorizationCodeDeleted()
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

        private string _Authorization_Code;
        [Column("Authorization_Code")]
        public string Authorization_Code
        {
            get { return _Authorization_Code; }
            set { _Authorization_Code = value; MarkColumnModified("Authorization_Code"); }
        }

        /// <summary>
        /// These text columns take the place of AuthorizationCode's SwitchGUID, BillingAccountGUID,
        /// OrganizationGUID and SubscriberGUID. Values are stored as given, not looked up.
        /// </summary>
        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Organization;
        [Column("Organization")]
        public string Organization
        {
            get { return _Organization; }
            set { _Organization = value; MarkColumnModified("Organization"); }
        }

        private string _Subscriber;
        [Column("Subscriber")]
        public string Subscriber
        {
            get { return _Subscriber; }
            set { _Subscriber = value; MarkColumnModified("Subscriber"); }
        }

        /// <summary>
        /// Each class appears twice, as a name column and as a plain column. Both are free text and
        /// are independent of each other.
        /// </summary>
        private string _Class_Of_Service_Name;
        [Column("Class_Of_Service_Name")]
        public string Class_Of_Service_Name
        {
            get { return _Class_Of_Service_Name; }
            set { _Class_Of_Service_Name = value; MarkColumnModified("Class_Of_Service_Name"); }
        }

        private string _Class_Of_Restriction_Name;
        [Column("Class_Of_Restriction_Name")]
        public string Class_Of_Restriction_Name
        {
            get { return _Class_Of_Restriction_Name; }
            set { _Class_Of_Restriction_Name = value; MarkColumnModified("Class_Of_Restriction_Name"); }
        }

        private string _Class_Of_Service;
        [Column("Class_Of_Service")]
        public string Class_Of_Service
        {
            get { return _Class_Of_Service; }
            set { _Class_Of_Service = value; MarkColumnModified("Class_Of_Service"); }
        }

        private string _Class_Of_Restriction;
        [Column("Class_Of_Restriction")]
        public string Class_Of_Restriction
        {
            get { return _Class_Of_Restriction; }
            set { _Class_Of_Restriction = value; MarkColumnModified("Class_Of_Restriction"); }
        }

        /// <summary>
        /// Same meaning and nullability as in AuthorizationCode. Null is kept distinct from 0.
        /// </summary>
        private int? _Months_Before_Reuse;
        [Column("Months_Before_Reuse")]
        public int? Months_Before_Reuse
        {
            get { return _Months_Before_Reuse; }
            set { _Months_Before_Reuse = value; MarkColumnModified("Months_Before_Reuse"); }
        }

        private System.DateTime? _Expiration_Date;
        [Column("Expiration_Date")]
        public System.DateTime? Expiration_Date
        {
            get { return _Expiration_Date; }
            set { _Expiration_Date = value; MarkColumnModified("Expiration_Date"); }
        }

        /// <summary>
        /// The five free-text fields match AuthorizationCode's, so a copy between the two records
        /// maps them one to one.
        /// </summary>
        private string _Miscellaneous_1;
        [Column("Miscellaneous_1")]
        public string Miscellaneous_1
        {
            get { return _Miscellaneous_1; }
            set { _Miscellaneous_1 = value; MarkColumnModified("Miscellaneous_1"); }
        }

        private string _Miscellaneous_2;
        [Column("Miscellaneous_2")]
        public string Miscellaneous_2
        {
            get { return _Miscellaneous_2; }
            set { _Miscellaneous_2 = value; MarkColumnModified("Miscellaneous_2"); }
        }

        private string _Miscellaneous_3;
        [Column("Miscellaneous_3")]
        public string Miscellaneous_3
        {
            get { return _Miscellaneous_3; }
            set { _Miscellaneous_3 = value; MarkColumnModified("Miscellaneous_3"); }
        }

        private string _Miscellaneous_4;
        [Column("Miscellaneous_4")]
        public string Miscellaneous_4
        {
            get { return _Miscellaneous_4; }
            set { _Miscellaneous_4 = value; MarkColumnModified("Miscellaneous_4"); }
        }

        private string _Miscellaneous_5;
        [Column("Miscellaneous_5")]
        public string Miscellaneous_5
        {
            get { return _Miscellaneous_5; }
            set { _Miscellaneous_5 = value; MarkColumnModified("Miscellaneous_5"); }
        }

        /// <summary>
        /// Both switch flags keep AuthorizationCode's nullable type, so null survives the copy.
        /// </summary>
        private bool? _Sent_To_Switch;
        [Column("Sent_To_Switch")]
        public bool? Sent_To_Switch
        {
            get { return _Sent_To_Switch; }
            set { _Sent_To_Switch = value; MarkColumnModified("Sent_To_Switch"); }
        }

        private bool? _Withdraw_From_Switch;
        [Column("Withdraw_From_Switch")]
        public bool? Withdraw_From_Switch
        {
            get { return _Withdraw_From_Switch; }
            set { _Withdraw_From_Switch = value; MarkColumnModified("Withdraw_From_Switch"); }
        }

        /// <summary>
        /// The user recorded with the deletion. No format or presence is enforced here.
        /// </summary>
        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        /// <summary>
        /// Non-nullable, unlike Expiration_Date. A row saved without setting it carries
        /// DateTime.MinValue.
        /// </summary>
        private System.DateTime _Delete_Date;
        [Column("Delete_Date")]
        public System.DateTime Delete_Date
        {
            get { return _Delete_Date; }
            set { _Delete_Date = value; MarkColumnModified("Delete_Date"); }
        }
    }
}
