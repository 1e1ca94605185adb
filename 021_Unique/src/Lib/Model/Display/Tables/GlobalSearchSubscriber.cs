/*
 * Maps one row of the GlobalSearchSubscriber table onto an object for NPoco, with one property per
 * column. Each property keeps its value in a private backing field. On assignment, the setter
 * stores the value and then passes the column's name to MarkColumnModified, which the class
 * inherits from CairsDBRecord<GlobalSearchSubscriber>. Getters return the field as is, and setters
 * accept any value of the declared type, so the class does no validation, trimming or conversion.
 * The columns are Guid keys, one PrimarySearchField string, one DateSearchField timestamp and a
 * long run of SecondarySearchField values that are strings except for a single byte.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// [TableName] binds the class to the GlobalSearchSubscriber table whatever the class is
    /// called. [ExplicitColumns] makes NPoco map only members that carry [Column], so a new
    /// property added without that attribute is left out of reads and writes. [Serializable] makes
    /// the type eligible for runtime serialization, which captures the private fields where every
    /// value is held.
    /// </summary>
    [Serializable]
    [TableName("GlobalSearchSubscriber")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchSubscriber : CairsDBRecord<GlobalSearchSubscriber>
    {
        /// <summary>
        /// Within this class the GUID field is written only by its setter, so assigning through the
        /// property is what triggers the MarkColumnModified call; writing the field directly from
        /// inside the class would skip it.
        /// </summary>
        private System.Guid _GUID;
        /// <summary>
        /// Each column name appears twice per property: once in [Column] and once as the literal
        /// passed to MarkColumnModified. Nothing derives one from the other, so renaming a column
        /// in one place alone leaves the change recorded under a name the mapping does not use.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The value is stored first and the column marked second. The mark happens on every
            // assignment, even one that writes back the value already held, because the setter
            // never compares old and new.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// SolrCategory is a plain string with no fixed set of values enforced here; each
        /// GlobalSearch class shown declares its own SolrCategory column with the same name.
        /// </summary>
        private string _SolrCategory;
        [Column("SolrCategory")]
        public string SolrCategory
        {
            get { return _SolrCategory; }
            set { _SolrCategory = value; MarkColumnModified("SolrCategory"); }
        }

        /// <summary>
        /// SiteGUID is a non-nullable Guid, unlike OrganizationGUID and CommandingOfficerGUID
        /// below, so it cannot hold null. Code copying it from GlobalSearchSupervisingManager,
        /// where SiteGUID is Guid?, has to settle the empty case first.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Guid? lets this property represent a column with no value. Reading .Value while HasValue
        /// is false throws InvalidOperationException, so readers test HasValue or use
        /// GetValueOrDefault.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _CommandingOfficerGUID;
        [Column("CommandingOfficerGUID")]
        public System.Guid? CommandingOfficerGUID
        {
            get { return _CommandingOfficerGUID; }
            set { _CommandingOfficerGUID = value; MarkColumnModified("CommandingOfficerGUID"); }
        }

        /// <summary>
        /// TCOGuid is required here but declared Guid? in GlobalSearchWorkOrder, so a value taken
        /// from a work order needs its null case handled before it can be assigned.
        /// </summary>
        private System.Guid _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        /// <summary>
        /// This is the only PrimarySearchField column in the class; every other text column uses
        /// the SecondarySearchField prefix, and like them it accepts null and text of any length.
        /// </summary>
        private string _PrimarySearchField_Subscriber_Name;
        [Column("PrimarySearchField_Subscriber_Name")]
        public string PrimarySearchField_Subscriber_Name
        {
            get { return _PrimarySearchField_Subscriber_Name; }
            set { _PrimarySearchField_Subscriber_Name = value; MarkColumnModified("PrimarySearchField_Subscriber_Name"); }
        }

        private string _SecondarySearchField_Publishing_Option;
        [Column("SecondarySearchField_Publishing_Option")]
        public string SecondarySearchField_Publishing_Option
        {
            get { return _SecondarySearchField_Publishing_Option; }
            set { _SecondarySearchField_Publishing_Option = value; MarkColumnModified("SecondarySearchField_Publishing_Option"); }
        }

        /// <summary>
        /// Last, first and middle name are independent columns; nothing in this class builds
        /// PrimarySearchField_Subscriber_Name from them or keeps them in step with it.
        /// </summary>
        private string _SecondarySearchField_Last_Name;
        [Column("SecondarySearchField_Last_Name")]
        public string SecondarySearchField_Last_Name
        {
            get { return _SecondarySearchField_Last_Name; }
            set { _SecondarySearchField_Last_Name = value; MarkColumnModified("SecondarySearchField_Last_Name"); }
        }

        private string _SecondarySearchField_First_Name;
        [Column("SecondarySearchField_First_Name")]
        public string SecondarySearchField_First_Name
        {
            get { return _SecondarySearchField_First_Name; }
            set { _SecondarySearchField_First_Name = value; MarkColumnModified("SecondarySearchField_First_Name"); }
        }

        private string _SecondarySearchField_Middle_Name;
        [Column("SecondarySearchField_Middle_Name")]
        public string SecondarySearchField_Middle_Name
        {
            get { return _SecondarySearchField_Middle_Name; }
            set { _SecondarySearchField_Middle_Name = value; MarkColumnModified("SecondarySearchField_Middle_Name"); }
        }

        private string _SecondarySearchField_Job_Description;
        [Column("SecondarySearchField_Job_Description")]
        public string SecondarySearchField_Job_Description
        {
            get { return _SecondarySearchField_Job_Description; }
            set { _SecondarySearchField_Job_Description = value; MarkColumnModified("SecondarySearchField_Job_Description"); }
        }

        /// <summary>
        /// Alt_Sub_Number is a string, so a value such as 00123 keeps its leading zeros and
        /// compares as text rather than as a number.
        /// </summary>
        private string _SecondarySearchField_Alt_Sub_Number;
        [Column("SecondarySearchField_Alt_Sub_Number")]
        public string SecondarySearchField_Alt_Sub_Number
        {
            get { return _SecondarySearchField_Alt_Sub_Number; }
            set { _SecondarySearchField_Alt_Sub_Number = value; MarkColumnModified("SecondarySearchField_Alt_Sub_Number"); }
        }

        private string _SecondarySearchField_Rank;
        [Column("SecondarySearchField_Rank")]
        public string SecondarySearchField_Rank
        {
            get { return _SecondarySearchField_Rank; }
            set { _SecondarySearchField_Rank = value; MarkColumnModified("SecondarySearchField_Rank"); }
        }

        private string _SecondarySearchField_Branch;
        [Column("SecondarySearchField_Branch")]
        public string SecondarySearchField_Branch
        {
            get { return _SecondarySearchField_Branch; }
            set { _SecondarySearchField_Branch = value; MarkColumnModified("SecondarySearchField_Branch"); }
        }

        private string _SecondarySearchField_Grade;
        [Column("SecondarySearchField_Grade")]
        public string SecondarySearchField_Grade
        {
            get { return _SecondarySearchField_Grade; }
            set { _SecondarySearchField_Grade = value; MarkColumnModified("SecondarySearchField_Grade"); }
        }

        private string _SecondarySearchField_Rate;
        [Column("SecondarySearchField_Rate")]
        public string SecondarySearchField_Rate
        {
            get { return _SecondarySearchField_Rate; }
            set { _SecondarySearchField_Rate = value; MarkColumnModified("SecondarySearchField_Rate"); }
        }

        /// <summary>
        /// The email address is stored without any format check, and the setter accepts null as
        /// readily as any other string.
        /// </summary>
        private string _SecondarySearchField_Email_Address;
        [Column("SecondarySearchField_Email_Address")]
        public string SecondarySearchField_Email_Address
        {
            get { return _SecondarySearchField_Email_Address; }
            set { _SecondarySearchField_Email_Address = value; MarkColumnModified("SecondarySearchField_Email_Address"); }
        }

        private string _SecondarySearchField_User_Name;
        [Column("SecondarySearchField_User_Name")]
        public string SecondarySearchField_User_Name
        {
            get { return _SecondarySearchField_User_Name; }
            set { _SecondarySearchField_User_Name = value; MarkColumnModified("SecondarySearchField_User_Name"); }
        }

        private string _SecondarySearchField_Contact_Phone_Number;
        [Column("SecondarySearchField_Contact_Phone_Number")]
        public string SecondarySearchField_Contact_Phone_Number
        {
            get { return _SecondarySearchField_Contact_Phone_Number; }
            set { _SecondarySearchField_Contact_Phone_Number = value; MarkColumnModified("SecondarySearchField_Contact_Phone_Number"); }
        }

        private string _SecondarySearchField_Key_Word;
        [Column("SecondarySearchField_Key_Word")]
        public string SecondarySearchField_Key_Word
        {
            get { return _SecondarySearchField_Key_Word; }
            set { _SecondarySearchField_Key_Word = value; MarkColumnModified("SecondarySearchField_Key_Word"); }
        }

        /// <summary>
        /// DateSearchField_DateAdded is a non-nullable DateTime, so a new instance holds
        /// DateTime.MinValue here until the setter runs, not null. The setter also keeps whatever
        /// DateTime.Kind the caller supplies, without normalizing it.
        /// </summary>
        private System.DateTime _DateSearchField_DateAdded;
        [Column("DateSearchField_DateAdded")]
        public System.DateTime DateSearchField_DateAdded
        {
            get { return _DateSearchField_DateAdded; }
            set { _DateSearchField_DateAdded = value; MarkColumnModified("DateSearchField_DateAdded"); }
        }

        /// <summary>
        /// Account_Type is a byte, the only non-string SecondarySearchField in this class, so it
        /// ranges from 0 to 255. An int must be cast to assign it; an int variable holding 300,
        /// cast in an unchecked context, becomes 44. The setter then stores and marks 44 without
        /// any range check.
        /// </summary>
        private byte _SecondarySearchField_Account_Type;
        [Column("SecondarySearchField_Account_Type")]
        public byte SecondarySearchField_Account_Type
        {
            get { return _SecondarySearchField_Account_Type; }
            set { _SecondarySearchField_Account_Type = value; MarkColumnModified("SecondarySearchField_Account_Type"); }
        }

        private string _SecondarySearchField_Comments;
        [Column("SecondarySearchField_Comments")]
        public string SecondarySearchField_Comments
        {
            get { return _SecondarySearchField_Comments; }
            set { _SecondarySearchField_Comments = value; MarkColumnModified("SecondarySearchField_Comments"); }
        }

        /// <summary>
        /// Subscriber_Misc_1 through Subscriber_Misc_5 are five numbered string columns, each with
        /// its own field, attribute and MarkColumnModified literal. Adding a sixth means repeating
        /// all three with the new number, or it will not be mapped or recorded.
        /// </summary>
        private string _SecondarySearchField_Subscriber_Misc_1;
        [Column("SecondarySearchField_Subscriber_Misc_1")]
        public string SecondarySearchField_Subscriber_Misc_1
        {
            get { return _SecondarySearchField_Subscriber_Misc_1; }
            set { _SecondarySearchField_Subscriber_Misc_1 = value; MarkColumnModified("SecondarySearchField_Subscriber_Misc_1"); }
        }

        private string _SecondarySearchField_Subscriber_Misc_2;
        [Column("SecondarySearchField_Subscriber_Misc_2")]
        public string SecondarySearchField_Subscriber_Misc_2
        {
            get { return _SecondarySearchField_Subscriber_Misc_2; }
            set { _SecondarySearchField_Subscriber_Misc_2 = value; MarkColumnModified("SecondarySearchField_Subscriber_Misc_2"); }
        }

        private string _SecondarySearchField_Subscriber_Misc_3;
        [Column("SecondarySearchField_Subscriber_Misc_3")]
        public string SecondarySearchField_Subscriber_Misc_3
        {
            get { return _SecondarySearchField_Subscriber_Misc_3; }
            set { _SecondarySearchField_Subscriber_Misc_3 = value; MarkColumnModified("SecondarySearchField_Subscriber_Misc_3"); }
        }

        private string _SecondarySearchField_Subscriber_Misc_4;
        [Column("SecondarySearchField_Subscriber_Misc_4")]
        public string SecondarySearchField_Subscriber_Misc_4
        {
            get { return _SecondarySearchField_Subscriber_Misc_4; }
            set { _SecondarySearchField_Subscriber_Misc_4 = value; MarkColumnModified("SecondarySearchField_Subscriber_Misc_4"); }
        }

        private string _SecondarySearchField_Subscriber_Misc_5;
        [Column("SecondarySearchField_Subscriber_Misc_5")]
        public string SecondarySearchField_Subscriber_Misc_5
        {
            get { return _SecondarySearchField_Subscriber_Misc_5; }
            set { _SecondarySearchField_Subscriber_Misc_5 = value; MarkColumnModified("SecondarySearchField_Subscriber_Misc_5"); }
        }

        /// <summary>
        /// Site and Organization_Name hold text beside the SiteGUID and OrganizationGUID keys
        /// above. No setter here updates one when the other changes, so a caller that changes a key
        /// must also set the matching name if the two are to agree.
        /// </summary>
        private string _SecondarySearchField_Site;
        [Column("SecondarySearchField_Site")]
        public string SecondarySearchField_Site
        {
            get { return _SecondarySearchField_Site; }
            set { _SecondarySearchField_Site = value; MarkColumnModified("SecondarySearchField_Site"); }
        }

        private string _SecondarySearchField_Organization_Name;
        [Column("SecondarySearchField_Organization_Name")]
        public string SecondarySearchField_Organization_Name
        {
            get { return _SecondarySearchField_Organization_Name; }
            set { _SecondarySearchField_Organization_Name = value; MarkColumnModified("SecondarySearchField_Organization_Name"); }
        }

        private string _SecondarySearchField_Profile_Name;
        [Column("SecondarySearchField_Profile_Name")]
        public string SecondarySearchField_Profile_Name
        {
            get { return _SecondarySearchField_Profile_Name; }
            set { _SecondarySearchField_Profile_Name = value; MarkColumnModified("SecondarySearchField_Profile_Name"); }
        }

        /// <summary>
        /// The same Telephone_Control_Officer_Group column name is the primary field of
        /// GlobalSearchTCOGroup and a secondary field in GlobalSearchUser and
        /// GlobalSearchWorkOrder.
        /// </summary>
        private string _SecondarySearchField_Telephone_Control_Officer_Group;
        [Column("SecondarySearchField_Telephone_Control_Officer_Group")]
        public string SecondarySearchField_Telephone_Control_Officer_Group
        {
            get { return _SecondarySearchField_Telephone_Control_Officer_Group; }
            set { _SecondarySearchField_Telephone_Control_Officer_Group = value; MarkColumnModified("SecondarySearchField_Telephone_Control_Officer_Group"); }
        }

        private string _SecondarySearchField_Commanding_Officer;
        [Column("SecondarySearchField_Commanding_Officer")]
        public string SecondarySearchField_Commanding_Officer
        {
            get { return _SecondarySearchField_Commanding_Officer; }
            set { _SecondarySearchField_Commanding_Officer = value; MarkColumnModified("SecondarySearchField_Commanding_Officer"); }
        }

        private string _SecondarySearchField_SubscriberNotes;
        [Column("SecondarySearchField_SubscriberNotes")]
        public string SecondarySearchField_SubscriberNotes
        {
            get { return _SecondarySearchField_SubscriberNotes; }
            set { _SecondarySearchField_SubscriberNotes = value; MarkColumnModified("SecondarySearchField_SubscriberNotes"); }
        }

        /// <summary>
        /// The three Certificate columns are separate strings whose setters do not touch one
        /// another. Serial_Number and EDIPI are stored as text, so any leading zeros are kept.
        /// </summary>
        private string _SecondarySearchField_Certificate_User_Name;
        [Column("SecondarySearchField_Certificate_User_Name")]
        public string SecondarySearchField_Certificate_User_Name
        {
            get { return _SecondarySearchField_Certificate_User_Name; }
            set { _SecondarySearchField_Certificate_User_Name = value; MarkColumnModified("SecondarySearchField_Certificate_User_Name"); }
        }

        private string _SecondarySearchField_Certificate_Serial_Number;
        [Column("SecondarySearchField_Certificate_Serial_Number")]
        public string SecondarySearchField_Certificate_Serial_Number
        {
            get { return _SecondarySearchField_Certificate_Serial_Number; }
            set { _SecondarySearchField_Certificate_Serial_Number = value; MarkColumnModified("SecondarySearchField_Certificate_Serial_Number"); }
        }

        private string _SecondarySearchField_Certificate_EDIPI;
        [Column("SecondarySearchField_Certificate_EDIPI")]
        public string SecondarySearchField_Certificate_EDIPI
        {
            get { return _SecondarySearchField_Certificate_EDIPI; }
            set { _SecondarySearchField_Certificate_EDIPI = value; MarkColumnModified("SecondarySearchField_Certificate_EDIPI"); }
        }
    }
}
