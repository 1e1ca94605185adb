/*
 * Maps rows of the CALTETIXUserAddresses table, whose name is the plural of the class name. Each
 * row holds an address together with the user and address keys it belongs to. Unlike most record
 * classes here, it has no PrimaryKey attribute and no constructor, so no key is generated and both
 * GUID properties hold their type's default until assigned. Each setter writes its field and
 * reports the column name to MarkColumnModified. Several columns are plain int codes whose
 * meanings this class does not define.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// TableName is plural while the class name is singular, so anything built from the attribute
    /// uses CALTETIXUserAddresses. With ExplicitColumns, only properties marked [Column] take part
    /// in mapping.
    /// </summary>
    [Serializable]
    [TableName("CALTETIXUserAddresses")]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXUserAddress : CairsDBRecord<CALTETIXUserAddress>
    {
        /// <summary>
        /// No PrimaryKey attribute names a key for this class, and neither GUID is set
        /// automatically. Callers that need either value must assign it.
        /// </summary>
        private System.Guid _CALTETIXUserGUID;
        [Column("CALTETIXUserGUID")]
        public System.Guid CALTETIXUserGUID
        {
            get { return _CALTETIXUserGUID; }
            // As in every setter here, the column is marked on each assignment, even when the
            // value is unchanged.
            set { _CALTETIXUserGUID = value; MarkColumnModified("CALTETIXUserGUID"); }
        }

        private System.Guid _CALTETIXAddressGUID;
        [Column("CALTETIXAddressGUID")]
        public System.Guid CALTETIXAddressGUID
        {
            get { return _CALTETIXAddressGUID; }
            set { _CALTETIXAddressGUID = value; MarkColumnModified("CALTETIXAddressGUID"); }
        }

        private string _CALTETIX_Address_Number;
        /// <summary>
        /// Kept as a string, so the number's characters, including any leading zeros, pass through
        /// unchanged and unchecked.
        /// </summary>
        [Column("CALTETIX_Address_Number")]
        public string CALTETIX_Address_Number
        {
            get { return _CALTETIX_Address_Number; }
            set { _CALTETIX_Address_Number = value; MarkColumnModified("CALTETIX_Address_Number"); }
        }

        private string _CALTETIX_Address_FirstName;
        [Column("CALTETIX_Address_FirstName")]
        public string CALTETIX_Address_FirstName
        {
            get { return _CALTETIX_Address_FirstName; }
            set { _CALTETIX_Address_FirstName = value; MarkColumnModified("CALTETIX_Address_FirstName"); }
        }

        private string _CALTETIX_Address_LastName;
        [Column("CALTETIX_Address_LastName")]
        public string CALTETIX_Address_LastName
        {
            get { return _CALTETIX_Address_LastName; }
            set { _CALTETIX_Address_LastName = value; MarkColumnModified("CALTETIX_Address_LastName"); }
        }

        private int _CALTETIX_Address_Type;
        /// <summary>
        /// A plain int with no enum or range check in this class, so any int value reaches the
        /// column. A new instance holds 0.
        /// </summary>
        [Column("CALTETIX_Address_Type")]
        public int CALTETIX_Address_Type
        {
            get { return _CALTETIX_Address_Type; }
            set { _CALTETIX_Address_Type = value; MarkColumnModified("CALTETIX_Address_Type"); }
        }

        private string _CALTETIX_Address_Mailbox_Name;
        [Column("CALTETIX_Address_Mailbox_Name")]
        public string CALTETIX_Address_Mailbox_Name
        {
            get { return _CALTETIX_Address_Mailbox_Name; }
            set { _CALTETIX_Address_Mailbox_Name = value; MarkColumnModified("CALTETIX_Address_Mailbox_Name"); }
        }

        private bool _CALTETIX_Address_Primary;
        /// <summary>
        /// This is a separate column from CALTETIX_User_Address_Is_Primary_Address on
        /// CALTETIXUserAddressAssoc. Nothing in this class keeps the two in step.
        /// </summary>
        [Column("CALTETIX_Address_Primary")]
        public bool CALTETIX_Address_Primary
        {
            get { return _CALTETIX_Address_Primary; }
            set { _CALTETIX_Address_Primary = value; MarkColumnModified("CALTETIX_Address_Primary"); }
        }

        private int _CALTETIX_Address_Category;
        /// <summary>
        /// Another unconstrained int code, like the type column above. A new instance holds 0 until
        /// the property is assigned.
        /// </summary>
        [Column("CALTETIX_Address_Category")]
        public int CALTETIX_Address_Category
        {
            get { return _CALTETIX_Address_Category; }
            set { _CALTETIX_Address_Category = value; MarkColumnModified("CALTETIX_Address_Category"); }
        }

        private int _CALTETIX_Address_Behavior;
        [Column("CALTETIX_Address_Behavior")]
        public int CALTETIX_Address_Behavior
        {
            get { return _CALTETIX_Address_Behavior; }
            set { _CALTETIX_Address_Behavior = value; MarkColumnModified("CALTETIX_Address_Behavior"); }
        }

        private bool _CALTETIX_Address_Show_In_Phonebook;
        [Column("CALTETIX_Address_Show_In_Phonebook")]
        public bool CALTETIX_Address_Show_In_Phonebook
        {
            get { return _CALTETIX_Address_Show_In_Phonebook; }
            set { _CALTETIX_Address_Show_In_Phonebook = value; MarkColumnModified("CALTETIX_Address_Show_In_Phonebook"); }
        }

        private bool _CALTETIX_Address_Aware_In_IVR;
        [Column("CALTETIX_Address_Aware_In_IVR")]
        public bool CALTETIX_Address_Aware_In_IVR
        {
            get { return _CALTETIX_Address_Aware_In_IVR; }
            set { _CALTETIX_Address_Aware_In_IVR = value; MarkColumnModified("CALTETIX_Address_Aware_In_IVR"); }
        }

        private int _CALTETIX_Address_AA_Permissions;
        /// <summary>
        /// Also an unconstrained int, like the type, category, behavior and recording type columns.
        /// The setter passes any value straight to the field.
        /// </summary>
        [Column("CALTETIX_Address_AA_Permissions")]
        public int CALTETIX_Address_AA_Permissions
        {
            get { return _CALTETIX_Address_AA_Permissions; }
            set { _CALTETIX_Address_AA_Permissions = value; MarkColumnModified("CALTETIX_Address_AA_Permissions"); }
        }

        private int _CALTETIX_Address_Recording_Type;
        [Column("CALTETIX_Address_Recording_Type")]
        public int CALTETIX_Address_Recording_Type
        {
            get { return _CALTETIX_Address_Recording_Type; }
            set { _CALTETIX_Address_Recording_Type = value; MarkColumnModified("CALTETIX_Address_Recording_Type"); }
        }

        private bool _CALTETIX_Address_Assigned;
        /// <summary>
        /// Non-nullable, so a new instance reads false until the property is set.
        /// </summary>
        [Column("CALTETIX_Address_Assigned")]
        public bool CALTETIX_Address_Assigned
        {
            get { return _CALTETIX_Address_Assigned; }
            set { _CALTETIX_Address_Assigned = value; MarkColumnModified("CALTETIX_Address_Assigned"); }
        }
    }
}
