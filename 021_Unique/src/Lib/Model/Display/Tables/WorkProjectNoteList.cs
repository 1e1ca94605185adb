/*
 * Carries one row of WorkProjectNoteList: a note's time, subject, text, author and category,
 * sitting beside project, site, creator, subscriber, package and general-order columns on the same
 * flat row. Every property is a private field plus a setter that stores the value and then hands
 * the column's name to MarkColumnModified from the CairsDBRecord base, so the base class is told
 * of each assignment one column at a time. The class declares no PrimaryKey attribute, unlike
 * WorkProjectRMApproval and WorkProjectRMApprovalAssoc, which name GUID as a key that the code
 * supplies.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable opts the type into .NET binary serialization, which writes the private backing
    /// fields by name, so renaming a field such as _Note_Text changes the serialized form even if
    /// the property keeps its name. ExplicitColumns means only members with a Column attribute are
    /// mapped to the table.
    /// </summary>
    [Serializable]
    [TableName("WorkProjectNoteList")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkProjectNoteList : CairsDBRecord<WorkProjectNoteList>
    {
        /// <summary>
        /// GUID is a plain Guid, so an instance whose GUID was never assigned holds Guid.Empty, not
        /// null. No constructor here fills it, unlike the two key-bearing classes alongside.
        /// </summary>
        private System.Guid _GUID;
        /// <summary>
        /// The Column string is the name used in the table, and the setter below passes the same
        /// literal to MarkColumnModified. When a column is renamed, both strings have to change
        /// together, because nothing ties them to each other.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // No comparison comes before MarkColumnModified, so assigning the value already held,
            // or Guid.Empty, still marks the column.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Reference types such as this string default to null, so a freshly constructed instance
        /// reports null for every text column until it is set.
        /// </summary>
        private string _General_Order_Number;
        [Column("General_Order_Number")]
        public string General_Order_Number
        {
            get { return _General_Order_Number; }
            set { _General_Order_Number = value; MarkColumnModified("General_Order_Number"); }
        }

        /// <summary>
        /// Nullable, so that a missing note time can be told apart from a real one: HasValue is
        /// false when the property is unset or assigned null. The plain DateTime of
        /// Project_Open_Date would read DateTime.MinValue instead.
        /// </summary>
        private System.DateTime? _Note_Date_and_Time;
        [Column("Note_Date_and_Time")]
        public System.DateTime? Note_Date_and_Time
        {
            get { return _Note_Date_and_Time; }
            set { _Note_Date_and_Time = value; MarkColumnModified("Note_Date_and_Time"); }
        }

        /// <summary>
        /// Neither Note_Subject nor Note_Text is trimmed or length-checked here; whatever string is
        /// assigned, including an empty one, is stored and marked as is.
        /// </summary>
        private string _Note_Subject;
        [Column("Note_Subject")]
        public string Note_Subject
        {
            get { return _Note_Subject; }
            set { _Note_Subject = value; MarkColumnModified("Note_Subject"); }
        }

        private string _Note_Text;
        [Column("Note_Text")]
        public string Note_Text
        {
            get { return _Note_Text; }
            set { _Note_Text = value; MarkColumnModified("Note_Text"); }
        }

        /// <summary>
        /// Note_Author_Name holds the author only as text, and the row keeps no GUID for the
        /// author, so matching an author to anything else has to go through this string.
        /// </summary>
        private string _Note_Author_Name;
        [Column("Note_Author_Name")]
        public string Note_Author_Name
        {
            get { return _Note_Author_Name; }
            set { _Note_Author_Name = value; MarkColumnModified("Note_Author_Name"); }
        }

        /// <summary>
        /// The category is free text at this level, and this class enforces no list of allowed
        /// values.
        /// </summary>
        private string _General_Order_Note_Category;
        [Column("General_Order_Note_Category")]
        public string General_Order_Note_Category
        {
            get { return _General_Order_Note_Category; }
            set { _General_Order_Note_Category = value; MarkColumnModified("General_Order_Note_Category"); }
        }

        /// <summary>
        /// SiteGUID and the Site text below it are separate columns, and setting one never updates
        /// the other. Moving a row to another site means assigning both, or the two will disagree.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// The four Created_By columns are independent strings, and the class derives none of them
        /// from the others, so a change of creator must set each one.
        /// </summary>
        private string _Created_By_User_Name;
        [Column("Created_By_User_Name")]
        public string Created_By_User_Name
        {
            get { return _Created_By_User_Name; }
            set { _Created_By_User_Name = value; MarkColumnModified("Created_By_User_Name"); }
        }

        private string _Created_By_First_Name;
        [Column("Created_By_First_Name")]
        public string Created_By_First_Name
        {
            get { return _Created_By_First_Name; }
            set { _Created_By_First_Name = value; MarkColumnModified("Created_By_First_Name"); }
        }

        private string _Created_By_Last_Name;
        [Column("Created_By_Last_Name")]
        public string Created_By_Last_Name
        {
            get { return _Created_By_Last_Name; }
            set { _Created_By_Last_Name = value; MarkColumnModified("Created_By_Last_Name"); }
        }

        private string _Created_By_Email_Address;
        [Column("Created_By_Email_Address")]
        public string Created_By_Email_Address
        {
            get { return _Created_By_Email_Address; }
            set { _Created_By_Email_Address = value; MarkColumnModified("Created_By_Email_Address"); }
        }

        /// <summary>
        /// Building, switch and organization appear only as names on this row, with no matching
        /// GUID columns. WorkProjectRMPendingApproval, by contrast, carries BuildingGUID,
        /// SwitchGUID and OrganizationGUID.
        /// </summary>
        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// Subscriber first and last name are kept apart, so any full-name display has to join them
        /// itself, and either may be null on its own.
        /// </summary>
        private string _Subscriber_First_Name;
        [Column("Subscriber_First_Name")]
        public string Subscriber_First_Name
        {
            get { return _Subscriber_First_Name; }
            set { _Subscriber_First_Name = value; MarkColumnModified("Subscriber_First_Name"); }
        }

        private string _Subscriber_Last_Name;
        [Column("Subscriber_Last_Name")]
        public string Subscriber_Last_Name
        {
            get { return _Subscriber_Last_Name; }
            set { _Subscriber_Last_Name = value; MarkColumnModified("Subscriber_Last_Name"); }
        }

        /// <summary>
        /// Account_Number is a string, so leading zeros survive and ordering is by text: "0042"
        /// sorts before "42", and "10" before "9".
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Alternate_Project_Name;
        [Column("Alternate_Project_Name")]
        public string Alternate_Project_Name
        {
            get { return _Alternate_Project_Name; }
            set { _Alternate_Project_Name = value; MarkColumnModified("Alternate_Project_Name"); }
        }

        private string _Contact_Name;
        [Column("Contact_Name")]
        public string Contact_Name
        {
            get { return _Contact_Name; }
            set { _Contact_Name = value; MarkColumnModified("Contact_Name"); }
        }

        private string _Contact_Phone;
        [Column("Contact_Phone")]
        public string Contact_Phone
        {
            get { return _Contact_Phone; }
            set { _Contact_Phone = value; MarkColumnModified("Contact_Phone"); }
        }

        /// <summary>
        /// Notes is a column of its own, distinct from Note_Text; assigning one leaves the other's
        /// field and modification mark untouched.
        /// </summary>
        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// Project_Open_Date is a plain DateTime, so it always holds a value; a row whose open date
        /// was never set shows DateTime.MinValue rather than null.
        /// </summary>
        private System.DateTime _Project_Open_Date;
        [Column("Project_Open_Date")]
        public System.DateTime Project_Open_Date
        {
            get { return _Project_Open_Date; }
            set { _Project_Open_Date = value; MarkColumnModified("Project_Open_Date"); }
        }

        /// <summary>
        /// A missing close date is null here. Lifted comparisons with null, such as
        /// Project_Close_Date &lt; DateTime.Now, evaluate to false, so such a row drops out of both
        /// sides of a before/after test.
        /// </summary>
        private System.DateTime? _Project_Close_Date;
        [Column("Project_Close_Date")]
        public System.DateTime? Project_Close_Date
        {
            get { return _Project_Close_Date; }
            set { _Project_Close_Date = value; MarkColumnModified("Project_Close_Date"); }
        }

        /// <summary>
        /// Package name, type and action are three plain strings with no check that they fit
        /// together, and Component_Name below is likewise free text.
        /// </summary>
        private string _Package_Name;
        [Column("Package_Name")]
        public string Package_Name
        {
            get { return _Package_Name; }
            set { _Package_Name = value; MarkColumnModified("Package_Name"); }
        }

        private string _Package_Type;
        [Column("Package_Type")]
        public string Package_Type
        {
            get { return _Package_Type; }
            set { _Package_Type = value; MarkColumnModified("Package_Type"); }
        }

        private string _Package_Action;
        [Column("Package_Action")]
        public string Package_Action
        {
            get { return _Package_Action; }
            set { _Package_Action = value; MarkColumnModified("Package_Action"); }
        }

        private string _Component_Name;
        [Column("Component_Name")]
        public string Component_Name
        {
            get { return _Component_Name; }
            set { _Component_Name = value; MarkColumnModified("Component_Name"); }
        }

        /// <summary>
        /// General_Order_Miscellaneous_1 to _10 are ten separate properties, not a collection. Code
        /// that reads or clears all of them must name each one, and any it skips leaves that column
        /// unmarked.
        /// </summary>
        private string _General_Order_Miscellaneous_1;
        [Column("General_Order_Miscellaneous_1")]
        public string General_Order_Miscellaneous_1
        {
            get { return _General_Order_Miscellaneous_1; }
            set { _General_Order_Miscellaneous_1 = value; MarkColumnModified("General_Order_Miscellaneous_1"); }
        }

        private string _General_Order_Miscellaneous_2;
        [Column("General_Order_Miscellaneous_2")]
        public string General_Order_Miscellaneous_2
        {
            get { return _General_Order_Miscellaneous_2; }
            set { _General_Order_Miscellaneous_2 = value; MarkColumnModified("General_Order_Miscellaneous_2"); }
        }

        private string _General_Order_Miscellaneous_3;
        [Column("General_Order_Miscellaneous_3")]
        public string General_Order_Miscellaneous_3
        {
            get { return _General_Order_Miscellaneous_3; }
            set { _General_Order_Miscellaneous_3 = value; MarkColumnModified("General_Order_Miscellaneous_3"); }
        }

        private string _General_Order_Miscellaneous_4;
        [Column("General_Order_Miscellaneous_4")]
        public string General_Order_Miscellaneous_4
        {
            get { return _General_Order_Miscellaneous_4; }
            set { _General_Order_Miscellaneous_4 = value; MarkColumnModified("General_Order_Miscellaneous_4"); }
        }

        private string _General_Order_Miscellaneous_5;
        [Column("General_Order_Miscellaneous_5")]
        public string General_Order_Miscellaneous_5
        {
            get { return _General_Order_Miscellaneous_5; }
            set { _General_Order_Miscellaneous_5 = value; MarkColumnModified("General_Order_Miscellaneous_5"); }
        }

        private string _General_Order_Miscellaneous_6;
        [Column("General_Order_Miscellaneous_6")]
        public string General_Order_Miscellaneous_6
        {
            get { return _General_Order_Miscellaneous_6; }
            set { _General_Order_Miscellaneous_6 = value; MarkColumnModified("General_Order_Miscellaneous_6"); }
        }

        private string _General_Order_Miscellaneous_7;
        [Column("General_Order_Miscellaneous_7")]
        public string General_Order_Miscellaneous_7
        {
            get { return _General_Order_Miscellaneous_7; }
            set { _General_Order_Miscellaneous_7 = value; MarkColumnModified("General_Order_Miscellaneous_7"); }
        }

        private string _General_Order_Miscellaneous_8;
        [Column("General_Order_Miscellaneous_8")]
        public string General_Order_Miscellaneous_8
        {
            get { return _General_Order_Miscellaneous_8; }
            set { _General_Order_Miscellaneous_8 = value; MarkColumnModified("General_Order_Miscellaneous_8"); }
        }

        private string _General_Order_Miscellaneous_9;
        [Column("General_Order_Miscellaneous_9")]
        public string General_Order_Miscellaneous_9
        {
            get { return _General_Order_Miscellaneous_9; }
            set { _General_Order_Miscellaneous_9 = value; MarkColumnModified("General_Order_Miscellaneous_9"); }
        }

        private string _General_Order_Miscellaneous_10;
        [Column("General_Order_Miscellaneous_10")]
        public string General_Order_Miscellaneous_10
        {
            get { return _General_Order_Miscellaneous_10; }
            set { _General_Order_Miscellaneous_10 = value; MarkColumnModified("General_Order_Miscellaneous_10"); }
        }

        /// <summary>
        /// General_Order_Date_1 to _5 are all nullable, so each can be cleared by assigning null,
        /// which also marks that column.
        /// </summary>
        private System.DateTime? _General_Order_Date_1;
        [Column("General_Order_Date_1")]
        public System.DateTime? General_Order_Date_1
        {
            get { return _General_Order_Date_1; }
            set { _General_Order_Date_1 = value; MarkColumnModified("General_Order_Date_1"); }
        }

        private System.DateTime? _General_Order_Date_2;
        [Column("General_Order_Date_2")]
        public System.DateTime? General_Order_Date_2
        {
            get { return _General_Order_Date_2; }
            set { _General_Order_Date_2 = value; MarkColumnModified("General_Order_Date_2"); }
        }

        private System.DateTime? _General_Order_Date_3;
        [Column("General_Order_Date_3")]
        public System.DateTime? General_Order_Date_3
        {
            get { return _General_Order_Date_3; }
            set { _General_Order_Date_3 = value; MarkColumnModified("General_Order_Date_3"); }
        }

        private System.DateTime? _General_Order_Date_4;
        [Column("General_Order_Date_4")]
        public System.DateTime? General_Order_Date_4
        {
            get { return _General_Order_Date_4; }
            set { _General_Order_Date_4 = value; MarkColumnModified("General_Order_Date_4"); }
        }

        /// <summary>
        /// This is the last mapped member. A new column needs both a field and a property whose
        /// setter marks it, in the same shape as the ones above.
        /// </summary>
        private System.DateTime? _General_Order_Date_5;
        [Column("General_Order_Date_5")]
        public System.DateTime? General_Order_Date_5
        {
            get { return _General_Order_Date_5; }
            set { _General_Order_Date_5 = value; MarkColumnModified("General_Order_Date_5"); }
        }
    }
}
