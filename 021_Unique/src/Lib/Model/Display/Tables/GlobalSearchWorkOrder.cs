/*
 * Maps a row of the GlobalSearchWorkOrder table onto an NPoco record, with one property per
 * column. Every property stores its value in a private field and then passes the matching column
 * name to MarkColumnModified from CairsDBRecord<GlobalSearchWorkOrder>, so each assignment is
 * recorded by name. The class holds a non-nullable GUID and SiteGUID, then a run of nullable keys
 * and one PrimarySearchField order number. It also has five DateSearchField dates, of which only
 * System_Open_Date is required, and SecondarySearchField strings that include ten numbered
 * Order_Trouble_Misc columns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// [TableName] ties the class to GlobalSearchWorkOrder, and [ExplicitColumns] means NPoco maps
    /// only [Column] members. Each new property therefore needs that attribute as well as a
    /// MarkColumnModified call that uses the identical name.
    /// </summary>
    [Serializable]
    [TableName("GlobalSearchWorkOrder")]
    [ExplicitColumns]
    [DisplayModel]
    public class GlobalSearchWorkOrder : CairsDBRecord<GlobalSearchWorkOrder>
    {
        /// <summary>
        /// As with every property here, only the setter writes this field within the class, so
        /// assignments made through the property are the ones that reach MarkColumnModified.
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
        /// GUID and SiteGUID are the only non-nullable keys; every Guid property after this one is
        /// Guid? and may be empty.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// From here on each key is Guid?, so any of them may hold no value. Reading .Value on an
        /// empty one throws InvalidOperationException.
        /// </summary>
        private System.Guid? _WorkFlowGUID;
        [Column("WorkFlowGUID")]
        public System.Guid? WorkFlowGUID
        {
            get { return _WorkFlowGUID; }
            set { _WorkFlowGUID = value; MarkColumnModified("WorkFlowGUID"); }
        }

        /// <summary>
        /// Created_By_User_GUID and SecondarySearchField_Created_By_User are separate columns, and
        /// setting one does not update the other.
        /// </summary>
        private System.Guid? _Created_By_User_GUID;
        [Column("Created_By_User_GUID")]
        public System.Guid? Created_By_User_GUID
        {
            get { return _Created_By_User_GUID; }
            set { _Created_By_User_GUID = value; MarkColumnModified("Created_By_User_GUID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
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

        private System.Guid? _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid? AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }

        private System.Guid? _WorkOrderCategoryGUID;
        [Column("WorkOrderCategoryGUID")]
        public System.Guid? WorkOrderCategoryGUID
        {
            get { return _WorkOrderCategoryGUID; }
            set { _WorkOrderCategoryGUID = value; MarkColumnModified("WorkOrderCategoryGUID"); }
        }

        /// <summary>
        /// TCOGuid is nullable here but required in GlobalSearchSubscriber, so moving a value from
        /// this class into that one needs a decision for the null case.
        /// </summary>
        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        /// <summary>
        /// The order number is a string, so comparisons on it are textual. Under an ordinal
        /// comparison "10" sorts before "9", and "0042" keeps its leading zeros.
        /// </summary>
        private string _PrimarySearchField_Order_Number;
        [Column("PrimarySearchField_Order_Number")]
        public string PrimarySearchField_Order_Number
        {
            get { return _PrimarySearchField_Order_Number; }
            set { _PrimarySearchField_Order_Number = value; MarkColumnModified("PrimarySearchField_Order_Number"); }
        }

        /// <summary>
        /// Description and Current_Status are free text; this class does not limit the status to a
        /// fixed set of values.
        /// </summary>
        private string _SecondarySearchField_Description;
        [Column("SecondarySearchField_Description")]
        public string SecondarySearchField_Description
        {
            get { return _SecondarySearchField_Description; }
            set { _SecondarySearchField_Description = value; MarkColumnModified("SecondarySearchField_Description"); }
        }

        private string _SecondarySearchField_Current_Status;
        [Column("SecondarySearchField_Current_Status")]
        public string SecondarySearchField_Current_Status
        {
            get { return _SecondarySearchField_Current_Status; }
            set { _SecondarySearchField_Current_Status = value; MarkColumnModified("SecondarySearchField_Current_Status"); }
        }

        /// <summary>
        /// Alternate_Order_Number is independent of the primary order number; neither setter checks
        /// or updates the other.
        /// </summary>
        private string _SecondarySearchField_Alternate_Order_Number;
        [Column("SecondarySearchField_Alternate_Order_Number")]
        public string SecondarySearchField_Alternate_Order_Number
        {
            get { return _SecondarySearchField_Alternate_Order_Number; }
            set { _SecondarySearchField_Alternate_Order_Number = value; MarkColumnModified("SecondarySearchField_Alternate_Order_Number"); }
        }

        /// <summary>
        /// Contact name and phone are plain text columns, distinct from the Last_Name and
        /// First_Name columns further down.
        /// </summary>
        private string _SecondarySearchField_Contact_Name;
        [Column("SecondarySearchField_Contact_Name")]
        public string SecondarySearchField_Contact_Name
        {
            get { return _SecondarySearchField_Contact_Name; }
            set { _SecondarySearchField_Contact_Name = value; MarkColumnModified("SecondarySearchField_Contact_Name"); }
        }

        private string _SecondarySearchField_Contact_Phone;
        [Column("SecondarySearchField_Contact_Phone")]
        public string SecondarySearchField_Contact_Phone
        {
            get { return _SecondarySearchField_Contact_Phone; }
            set { _SecondarySearchField_Contact_Phone = value; MarkColumnModified("SecondarySearchField_Contact_Phone"); }
        }

        /// <summary>
        /// Open_Date and Close_Date are DateTime? and may be null. The class enforces no order
        /// among its dates, so a close date one day before the open date is stored and marked like
        /// any other value.
        /// </summary>
        private System.DateTime? _DateSearchField_Open_Date;
        [Column("DateSearchField_Open_Date")]
        public System.DateTime? DateSearchField_Open_Date
        {
            get { return _DateSearchField_Open_Date; }
            set { _DateSearchField_Open_Date = value; MarkColumnModified("DateSearchField_Open_Date"); }
        }

        private System.DateTime? _DateSearchField_Close_Date;
        [Column("DateSearchField_Close_Date")]
        public System.DateTime? DateSearchField_Close_Date
        {
            get { return _DateSearchField_Close_Date; }
            set { _DateSearchField_Close_Date = value; MarkColumnModified("DateSearchField_Close_Date"); }
        }

        /// <summary>
        /// System_Open_Date is the only non-nullable date, so a new instance holds
        /// DateTime.MinValue here until the setter runs, while the other four dates start as null.
        /// </summary>
        private System.DateTime _DateSearchField_System_Open_Date;
        [Column("DateSearchField_System_Open_Date")]
        public System.DateTime DateSearchField_System_Open_Date
        {
            get { return _DateSearchField_System_Open_Date; }
            // Assigning default(DateTime) still marks the column, because the setter never
            // compares the new value with the old.
            set { _DateSearchField_System_Open_Date = value; MarkColumnModified("DateSearchField_System_Open_Date"); }
        }

        /// <summary>
        /// System_Close_Date is nullable and is never checked against System_Open_Date.
        /// </summary>
        private System.DateTime? _DateSearchField_System_Close_Date;
        [Column("DateSearchField_System_Close_Date")]
        public System.DateTime? DateSearchField_System_Close_Date
        {
            get { return _DateSearchField_System_Close_Date; }
            set { _DateSearchField_System_Close_Date = value; MarkColumnModified("DateSearchField_System_Close_Date"); }
        }

        /// <summary>
        /// The due date is nullable and is not compared with the open or close dates.
        /// </summary>
        private System.DateTime? _DateSearchField_Due_Date;
        [Column("DateSearchField_Due_Date")]
        public System.DateTime? DateSearchField_Due_Date
        {
            get { return _DateSearchField_Due_Date; }
            set { _DateSearchField_Due_Date = value; MarkColumnModified("DateSearchField_Due_Date"); }
        }

        /// <summary>
        /// Portal_Request is held as a string rather than a bool, so whatever text the caller
        /// supplies is stored.
        /// </summary>
        private string _SecondarySearchField_Portal_Request;
        [Column("SecondarySearchField_Portal_Request")]
        public string SecondarySearchField_Portal_Request
        {
            get { return _SecondarySearchField_Portal_Request; }
            set { _SecondarySearchField_Portal_Request = value; MarkColumnModified("SecondarySearchField_Portal_Request"); }
        }

        /// <summary>
        /// Order_Trouble_Misc_1 through Order_Trouble_Misc_10 are ten separate string columns, each
        /// repeating the field, attribute and setter pattern. The number in each property must
        /// match the number in both its [Column] name and its MarkColumnModified literal, or a
        /// write to one column would be recorded under another.
        /// </summary>
        private string _SecondarySearchField_Order_Trouble_Misc_1;
        [Column("SecondarySearchField_Order_Trouble_Misc_1")]
        public string SecondarySearchField_Order_Trouble_Misc_1
        {
            get { return _SecondarySearchField_Order_Trouble_Misc_1; }
            set { _SecondarySearchField_Order_Trouble_Misc_1 = value; MarkColumnModified("SecondarySearchField_Order_Trouble_Misc_1"); }
        }

        private string _SecondarySearchField_Order_Trouble_Misc_2;
        [Column("SecondarySearchField_Order_Trouble_Misc_2")]
        public string SecondarySearchField_Order_Trouble_Misc_2
        {
            get { return _SecondarySearchField_Order_Trouble_Misc_2; }
            set { _SecondarySearchField_Order_Trouble_Misc_2 = value; MarkColumnModified("SecondarySearchField_Order_Trouble_Misc_2"); }
        }

        private string _SecondarySearchField_Order_Trouble_Misc_3;
        [Column("SecondarySearchField_Order_Trouble_Misc_3")]
        public string SecondarySearchField_Order_Trouble_Misc_3
        {
            get { return _SecondarySearchField_Order_Trouble_Misc_3; }
            set { _SecondarySearchField_Order_Trouble_Misc_3 = value; MarkColumnModified("SecondarySearchField_Order_Trouble_Misc_3"); }
        }

        private string _SecondarySearchField_Order_Trouble_Misc_4;
        [Column("SecondarySearchField_Order_Trouble_Misc_4")]
        public string SecondarySearchField_Order_Trouble_Misc_4
        {
            get { return _SecondarySearchField_Order_Trouble_Misc_4; }
            set { _SecondarySearchField_Order_Trouble_Misc_4 = value; MarkColumnModified("SecondarySearchField_Order_Trouble_Misc_4"); }
        }

        private string _SecondarySearchField_Order_Trouble_Misc_5;
        [Column("SecondarySearchField_Order_Trouble_Misc_5")]
        public string SecondarySearchField_Order_Trouble_Misc_5
        {
            get { return _SecondarySearchField_Order_Trouble_Misc_5; }
            set { _SecondarySearchField_Order_Trouble_Misc_5 = value; MarkColumnModified("SecondarySearchField_Order_Trouble_Misc_5"); }
        }

        private string _SecondarySearchField_Order_Trouble_Misc_6;
        [Column("SecondarySearchField_Order_Trouble_Misc_6")]
        public string SecondarySearchField_Order_Trouble_Misc_6
        {
            get { return _SecondarySearchField_Order_Trouble_Misc_6; }
            set { _SecondarySearchField_Order_Trouble_Misc_6 = value; MarkColumnModified("SecondarySearchField_Order_Trouble_Misc_6"); }
        }

        private string _SecondarySearchField_Order_Trouble_Misc_7;
        [Column("SecondarySearchField_Order_Trouble_Misc_7")]
        public string SecondarySearchField_Order_Trouble_Misc_7
        {
            get { return _SecondarySearchField_Order_Trouble_Misc_7; }
            set { _SecondarySearchField_Order_Trouble_Misc_7 = value; MarkColumnModified("SecondarySearchField_Order_Trouble_Misc_7"); }
        }

        private string _SecondarySearchField_Order_Trouble_Misc_8;
        [Column("SecondarySearchField_Order_Trouble_Misc_8")]
        public string SecondarySearchField_Order_Trouble_Misc_8
        {
            get { return _SecondarySearchField_Order_Trouble_Misc_8; }
            set { _SecondarySearchField_Order_Trouble_Misc_8 = value; MarkColumnModified("SecondarySearchField_Order_Trouble_Misc_8"); }
        }

        private string _SecondarySearchField_Order_Trouble_Misc_9;
        [Column("SecondarySearchField_Order_Trouble_Misc_9")]
        public string SecondarySearchField_Order_Trouble_Misc_9
        {
            get { return _SecondarySearchField_Order_Trouble_Misc_9; }
            set { _SecondarySearchField_Order_Trouble_Misc_9 = value; MarkColumnModified("SecondarySearchField_Order_Trouble_Misc_9"); }
        }

        private string _SecondarySearchField_Order_Trouble_Misc_10;
        [Column("SecondarySearchField_Order_Trouble_Misc_10")]
        public string SecondarySearchField_Order_Trouble_Misc_10
        {
            get { return _SecondarySearchField_Order_Trouble_Misc_10; }
            set { _SecondarySearchField_Order_Trouble_Misc_10 = value; MarkColumnModified("SecondarySearchField_Order_Trouble_Misc_10"); }
        }

        /// <summary>
        /// Site, WorkFlow_Name, Created_By_User, Building_Name, Switch_Name and Organization_Name
        /// hold text whose names echo several of the keys above. No setter updates a name when its
        /// key changes, or the reverse, so callers keep each pair consistent.
        /// </summary>
        private string _SecondarySearchField_Site;
        [Column("SecondarySearchField_Site")]
        public string SecondarySearchField_Site
        {
            get { return _SecondarySearchField_Site; }
            set { _SecondarySearchField_Site = value; MarkColumnModified("SecondarySearchField_Site"); }
        }

        private string _SecondarySearchField_WorkFlow_Name;
        [Column("SecondarySearchField_WorkFlow_Name")]
        public string SecondarySearchField_WorkFlow_Name
        {
            get { return _SecondarySearchField_WorkFlow_Name; }
            set { _SecondarySearchField_WorkFlow_Name = value; MarkColumnModified("SecondarySearchField_WorkFlow_Name"); }
        }

        private string _SecondarySearchField_Created_By_User;
        [Column("SecondarySearchField_Created_By_User")]
        public string SecondarySearchField_Created_By_User
        {
            get { return _SecondarySearchField_Created_By_User; }
            set { _SecondarySearchField_Created_By_User = value; MarkColumnModified("SecondarySearchField_Created_By_User"); }
        }

        private string _SecondarySearchField_Building_Name;
        [Column("SecondarySearchField_Building_Name")]
        public string SecondarySearchField_Building_Name
        {
            get { return _SecondarySearchField_Building_Name; }
            set { _SecondarySearchField_Building_Name = value; MarkColumnModified("SecondarySearchField_Building_Name"); }
        }

        private string _SecondarySearchField_Switch_Name;
        [Column("SecondarySearchField_Switch_Name")]
        public string SecondarySearchField_Switch_Name
        {
            get { return _SecondarySearchField_Switch_Name; }
            set { _SecondarySearchField_Switch_Name = value; MarkColumnModified("SecondarySearchField_Switch_Name"); }
        }

        private string _SecondarySearchField_Organization_Name;
        [Column("SecondarySearchField_Organization_Name")]
        public string SecondarySearchField_Organization_Name
        {
            get { return _SecondarySearchField_Organization_Name; }
            set { _SecondarySearchField_Organization_Name = value; MarkColumnModified("SecondarySearchField_Organization_Name"); }
        }

        /// <summary>
        /// Last_Name and First_Name are the only person-name columns here; unlike
        /// GlobalSearchSubscriber there is no middle-name column.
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

        /// <summary>
        /// Account_Number is text beside the nullable AccountGUID; leading zeros are kept, and the
        /// two columns are set independently.
        /// </summary>
        private string _SecondarySearchField_Account_Number;
        [Column("SecondarySearchField_Account_Number")]
        public string SecondarySearchField_Account_Number
        {
            get { return _SecondarySearchField_Account_Number; }
            set { _SecondarySearchField_Account_Number = value; MarkColumnModified("SecondarySearchField_Account_Number"); }
        }

        private string _SecondarySearchField_Work_Order_Category;
        [Column("SecondarySearchField_Work_Order_Category")]
        public string SecondarySearchField_Work_Order_Category
        {
            get { return _SecondarySearchField_Work_Order_Category; }
            set { _SecondarySearchField_Work_Order_Category = value; MarkColumnModified("SecondarySearchField_Work_Order_Category"); }
        }

        /// <summary>
        /// This shares its column name with the primary field of GlobalSearchTCOGroup.
        /// </summary>
        private string _SecondarySearchField_Telephone_Control_Officer_Group;
        [Column("SecondarySearchField_Telephone_Control_Officer_Group")]
        public string SecondarySearchField_Telephone_Control_Officer_Group
        {
            get { return _SecondarySearchField_Telephone_Control_Officer_Group; }
            set { _SecondarySearchField_Telephone_Control_Officer_Group = value; MarkColumnModified("SecondarySearchField_Telephone_Control_Officer_Group"); }
        }

        /// <summary>
        /// WorkOrderNotes is a single free-text column; each assignment overwrites the field, so
        /// the class keeps no earlier values.
        /// </summary>
        private string _SecondarySearchField_WorkOrderNotes;
        [Column("SecondarySearchField_WorkOrderNotes")]
        public string SecondarySearchField_WorkOrderNotes
        {
            get { return _SecondarySearchField_WorkOrderNotes; }
            set { _SecondarySearchField_WorkOrderNotes = value; MarkColumnModified("SecondarySearchField_WorkOrderNotes"); }
        }
    }
}
