/*
 * Maps a row of the GlobalSearchUser table onto properties, each backed by a private field and
 * tagged with [Column]. Every setter stores the value and then reports the column name to
 * MarkColumnModified, inherited from CairsDBRecord<GlobalSearchUser>. Apart from GUID, every key
 * here is Guid? and the single date is DateTime?, so these non-text columns may be empty. The text
 * columns are plain strings with no checks on assignment.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// [ExplicitColumns] limits NPoco's mapping to members marked [Column], and [Serializable] lets
    /// runtime serialization carry the private fields that hold the values.
    /// </summary>
    [Serializable]
    [TableName("GlobalSearchUser")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchUser : CairsDBRecord<GlobalSearchUser>
    {
        /// <summary>
        /// GUID is the only non-nullable key in this class; every other Guid column is declared
        /// Guid?.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _SolrCategory;
        [Column("SolrCategory")]
        public string SolrCategory
        {
            get { return _SolrCategory; }
            set { _SolrCategory = value; MarkColumnModified("SolrCategory"); }
        }

        /// <summary>
        /// ParentUserGUID has a text column with a matching name,
        /// SecondarySearchField_Parent_User_Name, further down. Neither setter touches the other,
        /// so changing one leaves the other as it was.
        /// </summary>
        private System.Guid? _ParentUserGUID;
        [Column("ParentUserGUID")]
        public System.Guid? ParentUserGUID
        {
            get { return _ParentUserGUID; }
            set { _ParentUserGUID = value; MarkColumnModified("ParentUserGUID"); }
        }

        /// <summary>
        /// Both manager keys are nullable. ResourceManagerGUID has a like-named text column,
        /// SecondarySearchField_Resource_Manager, which is likewise set on its own.
        /// </summary>
        private System.Guid? _SubscriberManagerGUID;
        [Column("SubscriberManagerGUID")]
        public System.Guid? SubscriberManagerGUID
        {
            get { return _SubscriberManagerGUID; }
            set { _SubscriberManagerGUID = value; MarkColumnModified("SubscriberManagerGUID"); }
        }

        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }

        /// <summary>
        /// User_Name is the primary text column here, while GlobalSearchSubscriber carries a
        /// User_Name column as a secondary field.
        /// </summary>
        private string _PrimarySearchField_User_Name;
        [Column("PrimarySearchField_User_Name")]
        public string PrimarySearchField_User_Name
        {
            get { return _PrimarySearchField_User_Name; }
            set { _PrimarySearchField_User_Name = value; MarkColumnModified("PrimarySearchField_User_Name"); }
        }

        private string _SecondarySearchField_First_Name;
        [Column("SecondarySearchField_First_Name")]
        public string SecondarySearchField_First_Name
        {
            get { return _SecondarySearchField_First_Name; }
            set { _SecondarySearchField_First_Name = value; MarkColumnModified("SecondarySearchField_First_Name"); }
        }

        private string _SecondarySearchField_Last_Name;
        [Column("SecondarySearchField_Last_Name")]
        public string SecondarySearchField_Last_Name
        {
            get { return _SecondarySearchField_Last_Name; }
            set { _SecondarySearchField_Last_Name = value; MarkColumnModified("SecondarySearchField_Last_Name"); }
        }

        private string _SecondarySearchField_Email_Address;
        [Column("SecondarySearchField_Email_Address")]
        public string SecondarySearchField_Email_Address
        {
            get { return _SecondarySearchField_Email_Address; }
            set { _SecondarySearchField_Email_Address = value; MarkColumnModified("SecondarySearchField_Email_Address"); }
        }

        /// <summary>
        /// Phone, alternate phone and fax are three separate string columns, so formatting and
        /// leading zeros pass through as the caller supplies them.
        /// </summary>
        private string _SecondarySearchField_Phone_Number;
        [Column("SecondarySearchField_Phone_Number")]
        public string SecondarySearchField_Phone_Number
        {
            get { return _SecondarySearchField_Phone_Number; }
            set { _SecondarySearchField_Phone_Number = value; MarkColumnModified("SecondarySearchField_Phone_Number"); }
        }

        private string _SecondarySearchField_Alt_Phone_Number;
        [Column("SecondarySearchField_Alt_Phone_Number")]
        public string SecondarySearchField_Alt_Phone_Number
        {
            get { return _SecondarySearchField_Alt_Phone_Number; }
            set { _SecondarySearchField_Alt_Phone_Number = value; MarkColumnModified("SecondarySearchField_Alt_Phone_Number"); }
        }

        private string _SecondarySearchField_Fax_Phone_Number;
        [Column("SecondarySearchField_Fax_Phone_Number")]
        public string SecondarySearchField_Fax_Phone_Number
        {
            get { return _SecondarySearchField_Fax_Phone_Number; }
            set { _SecondarySearchField_Fax_Phone_Number = value; MarkColumnModified("SecondarySearchField_Fax_Phone_Number"); }
        }

        /// <summary>
        /// DateSearchField_Last_Login_Date is DateTime?, so it can be null, unlike the non-nullable
        /// DateAdded in GlobalSearchSubscriber. Readers must check HasValue before taking the
        /// value.
        /// </summary>
        private System.DateTime? _DateSearchField_Last_Login_Date;
        [Column("DateSearchField_Last_Login_Date")]
        public System.DateTime? DateSearchField_Last_Login_Date
        {
            get { return _DateSearchField_Last_Login_Date; }
            set { _DateSearchField_Last_Login_Date = value; MarkColumnModified("DateSearchField_Last_Login_Date"); }
        }

        /// <summary>
        /// The last login location is free text, and its setter has no tie to the last login date
        /// above.
        /// </summary>
        private string _SecondarySearchField_Last_Login_Location;
        [Column("SecondarySearchField_Last_Login_Location")]
        public string SecondarySearchField_Last_Login_Location
        {
            get { return _SecondarySearchField_Last_Login_Location; }
            set { _SecondarySearchField_Last_Login_Location = value; MarkColumnModified("SecondarySearchField_Last_Login_Location"); }
        }

        /// <summary>
        /// Operator_Number is stored as a string, so a value such as 007 keeps its zeros and
        /// compares as text.
        /// </summary>
        private string _SecondarySearchField_Operator_Number;
        [Column("SecondarySearchField_Operator_Number")]
        public string SecondarySearchField_Operator_Number
        {
            get { return _SecondarySearchField_Operator_Number; }
            set { _SecondarySearchField_Operator_Number = value; MarkColumnModified("SecondarySearchField_Operator_Number"); }
        }

        private string _SecondarySearchField_User_Job_Title;
        [Column("SecondarySearchField_User_Job_Title")]
        public string SecondarySearchField_User_Job_Title
        {
            get { return _SecondarySearchField_User_Job_Title; }
            set { _SecondarySearchField_User_Job_Title = value; MarkColumnModified("SecondarySearchField_User_Job_Title"); }
        }

        /// <summary>
        /// UCE_Notifications is held as one string; the class does not parse or split it.
        /// </summary>
        private string _SecondarySearchField_UCE_Notifications;
        [Column("SecondarySearchField_UCE_Notifications")]
        public string SecondarySearchField_UCE_Notifications
        {
            get { return _SecondarySearchField_UCE_Notifications; }
            set { _SecondarySearchField_UCE_Notifications = value; MarkColumnModified("SecondarySearchField_UCE_Notifications"); }
        }

        private string _SecondarySearchField_Parent_User_Name;
        [Column("SecondarySearchField_Parent_User_Name")]
        public string SecondarySearchField_Parent_User_Name
        {
            get { return _SecondarySearchField_Parent_User_Name; }
            set { _SecondarySearchField_Parent_User_Name = value; MarkColumnModified("SecondarySearchField_Parent_User_Name"); }
        }

        /// <summary>
        /// This shares its column name with the primary field of GlobalSearchTCOGroup but is held
        /// here as secondary text.
        /// </summary>
        private string _SecondarySearchField_Telephone_Control_Officer_Group;
        [Column("SecondarySearchField_Telephone_Control_Officer_Group")]
        public string SecondarySearchField_Telephone_Control_Officer_Group
        {
            get { return _SecondarySearchField_Telephone_Control_Officer_Group; }
            set { _SecondarySearchField_Telephone_Control_Officer_Group = value; MarkColumnModified("SecondarySearchField_Telephone_Control_Officer_Group"); }
        }

        private string _SecondarySearchField_Resource_Manager;
        [Column("SecondarySearchField_Resource_Manager")]
        public string SecondarySearchField_Resource_Manager
        {
            get { return _SecondarySearchField_Resource_Manager; }
            set { _SecondarySearchField_Resource_Manager = value; MarkColumnModified("SecondarySearchField_Resource_Manager"); }
        }
    }
}
