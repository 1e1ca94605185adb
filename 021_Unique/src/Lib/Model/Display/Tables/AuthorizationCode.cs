/*
 * Maps the AuthorizationCode table, keyed by GUID. Each row is a code with optional links to a
 * switch, billing account, organization, subscriber, service and restriction classes, and
 * switch-level class entries. It also holds reuse and expiry settings, five free-text fields and
 * two switch flags. The constructor generates the key, and each setter records its column through
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AuthorizationCode")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AuthorizationCode : CairsDBRecord<AuthorizationCode>
    {
        /// <summary>
        /// Gives each new instance a random GUID, because AutoIncrement = false leaves key creation
        /// to the application.
        /// </summary>
        public AuthorizationCode()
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
        /// The code text itself. Nothing in this record enforces uniqueness or format.
        /// </summary>
        private string _Authorization_Code;
        [Column("Authorization_Code")]
        public string Authorization_Code
        {
            get { return _Authorization_Code; }
            set { _Authorization_Code = value; MarkColumnModified("Authorization_Code"); }
        }

        /// <summary>
        /// Every reference below is nullable, so a code may be saved with any of these links
        /// absent.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        /// <summary>
        /// ClassOfServiceGUID and ClassOfRestrictionGUID are separate columns from SwitchCOSGuid
        /// and SwitchCORGuid below. Setting one pair does not change the other.
        /// </summary>
        private System.Guid? _ClassOfServiceGUID;
        [Column("ClassOfServiceGUID")]
        public System.Guid? ClassOfServiceGUID
        {
            get { return _ClassOfServiceGUID; }
            set { _ClassOfServiceGUID = value; MarkColumnModified("ClassOfServiceGUID"); }
        }

        private System.Guid? _ClassOfRestrictionGUID;
        [Column("ClassOfRestrictionGUID")]
        public System.Guid? ClassOfRestrictionGUID
        {
            get { return _ClassOfRestrictionGUID; }
            set { _ClassOfRestrictionGUID = value; MarkColumnModified("ClassOfRestrictionGUID"); }
        }

        private System.Guid? _SwitchCOSGuid;
        [Column("SwitchCOSGuid")]
        public System.Guid? SwitchCOSGuid
        {
            get { return _SwitchCOSGuid; }
            set { _SwitchCOSGuid = value; MarkColumnModified("SwitchCOSGuid"); }
        }

        private System.Guid? _SwitchCORGuid;
        [Column("SwitchCORGuid")]
        public System.Guid? SwitchCORGuid
        {
            get { return _SwitchCORGuid; }
            set { _SwitchCORGuid = value; MarkColumnModified("SwitchCORGuid"); }
        }

        /// <summary>
        /// A nullable int: null means no value is stored, which differs from 0.
        /// </summary>
        private int? _Months_Before_Reuse;
        [Column("Months_Before_Reuse")]
        public int? Months_Before_Reuse
        {
            get { return _Months_Before_Reuse; }
            set { _Months_Before_Reuse = value; MarkColumnModified("Months_Before_Reuse"); }
        }

        /// <summary>
        /// Nullable, so a code may have no expiration date. No check here ties it to
        /// Months_Before_Reuse.
        /// </summary>
        private System.DateTime? _Expiration_Date;
        [Column("Expiration_Date")]
        public System.DateTime? Expiration_Date
        {
            get { return _Expiration_Date; }
            set { _Expiration_Date = value; MarkColumnModified("Expiration_Date"); }
        }

        /// <summary>
        /// Five numbered free-text columns with no meaning defined in this record.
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
        /// Sent_To_Switch and Withdraw_From_Switch are nullable bools. Each can be true, false or
        /// null, and nothing here stops both from being true.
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
    }
}
