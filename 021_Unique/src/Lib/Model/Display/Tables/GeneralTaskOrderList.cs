/*
 * Maps a row of GeneralTaskOrderList that joins order or trouble-ticket details with the task
 * fields shared with GeneralTaskNoteList. Properties are plain backing-field pairs: every setter
 * stores its value and passes the matching column name to MarkColumnModified, with no validation
 * or change detection. The order block holds identifiers, a nullable trouble-ticket flag, its own
 * open, due and close dates, a category, a GUID, a description and thirty free-text
 * Order_Trouble_Misc columns. After it come the task's priority, dates, type and status names,
 * estimates, organization name, five General_Task_Misc columns, description and vendor dates.
 * There is no constructor and no PrimaryKey attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits the mapping to properties marked with Column, so each
    /// Order_Trouble_Misc and General_Task_Misc property is mapped only because it carries its own
    /// attribute.
    /// </summary>
    [Serializable]
    [TableName("GeneralTaskOrderList")]
    [ExplicitColumns]
    [DisplayModel]
    public class GeneralTaskOrderList : CairsDBRecord<GeneralTaskOrderList>
    {
        /// <summary>
        /// With no constructor, a new instance keeps the Guid default in GUID until a caller or a
        /// loaded row assigns it. GeneralTaskMain, unlike this class, generates one on
        /// construction.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The string passed here, and in every other setter, is identical to the property's
            // Column attribute; keep the two strings identical when editing either.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Task_Name;
        [Column("Task_Name")]
        public string Task_Name
        {
            get { return _Task_Name; }
            set { _Task_Name = value; MarkColumnModified("Task_Name"); }
        }

        /// <summary>
        /// SiteGUID cannot be null because it is a plain Guid, whereas Site is a string that can.
        /// Both are stored side by side with no check that they describe the same site.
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

        /// <summary>
        /// Order_or_Ticket and Alternate_Order_Number are free text with no format rules, so
        /// leading zeros, spaces and letters are kept exactly as assigned.
        /// </summary>
        private string _Order_or_Ticket;
        [Column("Order_or_Ticket")]
        public string Order_or_Ticket
        {
            get { return _Order_or_Ticket; }
            set { _Order_or_Ticket = value; MarkColumnModified("Order_or_Ticket"); }
        }

        private string _Alternate_Order_Number;
        [Column("Alternate_Order_Number")]
        public string Alternate_Order_Number
        {
            get { return _Alternate_Order_Number; }
            set { _Alternate_Order_Number = value; MarkColumnModified("Alternate_Order_Number"); }
        }

        /// <summary>
        /// Is_Trouble_Ticket has three states: true, false and null. Code testing it must handle
        /// null explicitly; for example, Is_Trouble_Ticket == true yields false for null, the same
        /// as for false.
        /// </summary>
        private bool? _Is_Trouble_Ticket;
        [Column("Is_Trouble_Ticket")]
        public bool? Is_Trouble_Ticket
        {
            get { return _Is_Trouble_Ticket; }
            set { _Is_Trouble_Ticket = value; MarkColumnModified("Is_Trouble_Ticket"); }
        }

        /// <summary>
        /// These three dates are separate from Open_Date, Due_Date and Close_Date further down.
        /// Setting Order_Trouble_Close_Date does not touch Close_Date, and no ordering between
        /// open, due and close is enforced.
        /// </summary>
        private System.DateTime? _Order_Trouble_Open_Date;
        [Column("Order_Trouble_Open_Date")]
        public System.DateTime? Order_Trouble_Open_Date
        {
            get { return _Order_Trouble_Open_Date; }
            set { _Order_Trouble_Open_Date = value; MarkColumnModified("Order_Trouble_Open_Date"); }
        }

        private System.DateTime? _Order_Trouble_Due_Date;
        [Column("Order_Trouble_Due_Date")]
        public System.DateTime? Order_Trouble_Due_Date
        {
            get { return _Order_Trouble_Due_Date; }
            set { _Order_Trouble_Due_Date = value; MarkColumnModified("Order_Trouble_Due_Date"); }
        }

        private System.DateTime? _Order_Trouble_Close_Date;
        [Column("Order_Trouble_Close_Date")]
        public System.DateTime? Order_Trouble_Close_Date
        {
            get { return _Order_Trouble_Close_Date; }
            set { _Order_Trouble_Close_Date = value; MarkColumnModified("Order_Trouble_Close_Date"); }
        }

        /// <summary>
        /// The category is free text, not a GUID, so any string, including null or empty, is
        /// accepted.
        /// </summary>
        private string _Order_Trouble_Category;
        [Column("Order_Trouble_Category")]
        public string Order_Trouble_Category
        {
            get { return _Order_Trouble_Category; }
            set { _Order_Trouble_Category = value; MarkColumnModified("Order_Trouble_Category"); }
        }

        /// <summary>
        /// This column is typed as a nullable Guid, so it can hold only a GUID or null, never text.
        /// </summary>
        private System.Guid? _Order_Trouble_Portal_Request;
        [Column("Order_Trouble_Portal_Request")]
        public System.Guid? Order_Trouble_Portal_Request
        {
            get { return _Order_Trouble_Portal_Request; }
            set { _Order_Trouble_Portal_Request = value; MarkColumnModified("Order_Trouble_Portal_Request"); }
        }

        /// <summary>
        /// No length limit is enforced here; a description of any length passes through the setter
        /// unchanged.
        /// </summary>
        private string _Order_Trouble_Description;
        [Column("Order_Trouble_Description")]
        public string Order_Trouble_Description
        {
            get { return _Order_Trouble_Description; }
            set { _Order_Trouble_Description = value; MarkColumnModified("Order_Trouble_Description"); }
        }

        /// <summary>
        /// Order_Trouble_Misc_1 through Order_Trouble_Misc_30 all follow one pattern: a string
        /// field, a Column attribute with the same name, and a setter reporting that name. Adding
        /// another means adding all three parts with matching names.
        /// </summary>
        private string _Order_Trouble_Misc_1;
        [Column("Order_Trouble_Misc_1")]
        public string Order_Trouble_Misc_1
        {
            get { return _Order_Trouble_Misc_1; }
            set { _Order_Trouble_Misc_1 = value; MarkColumnModified("Order_Trouble_Misc_1"); }
        }

        private string _Order_Trouble_Misc_2;
        [Column("Order_Trouble_Misc_2")]
        public string Order_Trouble_Misc_2
        {
            get { return _Order_Trouble_Misc_2; }
            set { _Order_Trouble_Misc_2 = value; MarkColumnModified("Order_Trouble_Misc_2"); }
        }

        private string _Order_Trouble_Misc_3;
        [Column("Order_Trouble_Misc_3")]
        public string Order_Trouble_Misc_3
        {
            get { return _Order_Trouble_Misc_3; }
            set { _Order_Trouble_Misc_3 = value; MarkColumnModified("Order_Trouble_Misc_3"); }
        }

        private string _Order_Trouble_Misc_4;
        [Column("Order_Trouble_Misc_4")]
        public string Order_Trouble_Misc_4
        {
            get { return _Order_Trouble_Misc_4; }
            set { _Order_Trouble_Misc_4 = value; MarkColumnModified("Order_Trouble_Misc_4"); }
        }

        private string _Order_Trouble_Misc_5;
        [Column("Order_Trouble_Misc_5")]
        public string Order_Trouble_Misc_5
        {
            get { return _Order_Trouble_Misc_5; }
            set { _Order_Trouble_Misc_5 = value; MarkColumnModified("Order_Trouble_Misc_5"); }
        }

        /// <summary>
        /// Each numbered misc property is independent. Writing Order_Trouble_Misc_6 calls
        /// MarkColumnModified only with "Order_Trouble_Misc_6" and leaves its neighbours untouched.
        /// </summary>
        private string _Order_Trouble_Misc_6;
        [Column("Order_Trouble_Misc_6")]
        public string Order_Trouble_Misc_6
        {
            get { return _Order_Trouble_Misc_6; }
            set { _Order_Trouble_Misc_6 = value; MarkColumnModified("Order_Trouble_Misc_6"); }
        }

        private string _Order_Trouble_Misc_7;
        [Column("Order_Trouble_Misc_7")]
        public string Order_Trouble_Misc_7
        {
            get { return _Order_Trouble_Misc_7; }
            set { _Order_Trouble_Misc_7 = value; MarkColumnModified("Order_Trouble_Misc_7"); }
        }

        private string _Order_Trouble_Misc_8;
        [Column("Order_Trouble_Misc_8")]
        public string Order_Trouble_Misc_8
        {
            get { return _Order_Trouble_Misc_8; }
            set { _Order_Trouble_Misc_8 = value; MarkColumnModified("Order_Trouble_Misc_8"); }
        }

        private string _Order_Trouble_Misc_9;
        [Column("Order_Trouble_Misc_9")]
        public string Order_Trouble_Misc_9
        {
            get { return _Order_Trouble_Misc_9; }
            set { _Order_Trouble_Misc_9 = value; MarkColumnModified("Order_Trouble_Misc_9"); }
        }

        private string _Order_Trouble_Misc_10;
        [Column("Order_Trouble_Misc_10")]
        public string Order_Trouble_Misc_10
        {
            get { return _Order_Trouble_Misc_10; }
            set { _Order_Trouble_Misc_10 = value; MarkColumnModified("Order_Trouble_Misc_10"); }
        }

        private string _Order_Trouble_Misc_11;
        [Column("Order_Trouble_Misc_11")]
        public string Order_Trouble_Misc_11
        {
            get { return _Order_Trouble_Misc_11; }
            set { _Order_Trouble_Misc_11 = value; MarkColumnModified("Order_Trouble_Misc_11"); }
        }

        private string _Order_Trouble_Misc_12;
        [Column("Order_Trouble_Misc_12")]
        public string Order_Trouble_Misc_12
        {
            get { return _Order_Trouble_Misc_12; }
            set { _Order_Trouble_Misc_12 = value; MarkColumnModified("Order_Trouble_Misc_12"); }
        }

        private string _Order_Trouble_Misc_13;
        [Column("Order_Trouble_Misc_13")]
        public string Order_Trouble_Misc_13
        {
            get { return _Order_Trouble_Misc_13; }
            set { _Order_Trouble_Misc_13 = value; MarkColumnModified("Order_Trouble_Misc_13"); }
        }

        private string _Order_Trouble_Misc_14;
        [Column("Order_Trouble_Misc_14")]
        public string Order_Trouble_Misc_14
        {
            get { return _Order_Trouble_Misc_14; }
            set { _Order_Trouble_Misc_14 = value; MarkColumnModified("Order_Trouble_Misc_14"); }
        }

        /// <summary>
        /// The number is part of the column name itself, so Order_Trouble_Misc_15 maps to the
        /// column of that exact name, not to an index or array position.
        /// </summary>
        private string _Order_Trouble_Misc_15;
        [Column("Order_Trouble_Misc_15")]
        public string Order_Trouble_Misc_15
        {
            get { return _Order_Trouble_Misc_15; }
            set { _Order_Trouble_Misc_15 = value; MarkColumnModified("Order_Trouble_Misc_15"); }
        }

        private string _Order_Trouble_Misc_16;
        [Column("Order_Trouble_Misc_16")]
        public string Order_Trouble_Misc_16
        {
            get { return _Order_Trouble_Misc_16; }
            set { _Order_Trouble_Misc_16 = value; MarkColumnModified("Order_Trouble_Misc_16"); }
        }

        private string _Order_Trouble_Misc_17;
        [Column("Order_Trouble_Misc_17")]
        public string Order_Trouble_Misc_17
        {
            get { return _Order_Trouble_Misc_17; }
            set { _Order_Trouble_Misc_17 = value; MarkColumnModified("Order_Trouble_Misc_17"); }
        }

        private string _Order_Trouble_Misc_18;
        [Column("Order_Trouble_Misc_18")]
        public string Order_Trouble_Misc_18
        {
            get { return _Order_Trouble_Misc_18; }
            set { _Order_Trouble_Misc_18 = value; MarkColumnModified("Order_Trouble_Misc_18"); }
        }

        private string _Order_Trouble_Misc_19;
        [Column("Order_Trouble_Misc_19")]
        public string Order_Trouble_Misc_19
        {
            get { return _Order_Trouble_Misc_19; }
            set { _Order_Trouble_Misc_19 = value; MarkColumnModified("Order_Trouble_Misc_19"); }
        }

        private string _Order_Trouble_Misc_20;
        [Column("Order_Trouble_Misc_20")]
        public string Order_Trouble_Misc_20
        {
            get { return _Order_Trouble_Misc_20; }
            set { _Order_Trouble_Misc_20 = value; MarkColumnModified("Order_Trouble_Misc_20"); }
        }

        private string _Order_Trouble_Misc_21;
        [Column("Order_Trouble_Misc_21")]
        public string Order_Trouble_Misc_21
        {
            get { return _Order_Trouble_Misc_21; }
            set { _Order_Trouble_Misc_21 = value; MarkColumnModified("Order_Trouble_Misc_21"); }
        }

        private string _Order_Trouble_Misc_22;
        [Column("Order_Trouble_Misc_22")]
        public string Order_Trouble_Misc_22
        {
            get { return _Order_Trouble_Misc_22; }
            set { _Order_Trouble_Misc_22 = value; MarkColumnModified("Order_Trouble_Misc_22"); }
        }

        private string _Order_Trouble_Misc_23;
        [Column("Order_Trouble_Misc_23")]
        public string Order_Trouble_Misc_23
        {
            get { return _Order_Trouble_Misc_23; }
            set { _Order_Trouble_Misc_23 = value; MarkColumnModified("Order_Trouble_Misc_23"); }
        }

        private string _Order_Trouble_Misc_24;
        [Column("Order_Trouble_Misc_24")]
        public string Order_Trouble_Misc_24
        {
            get { return _Order_Trouble_Misc_24; }
            set { _Order_Trouble_Misc_24 = value; MarkColumnModified("Order_Trouble_Misc_24"); }
        }

        /// <summary>
        /// No array or collection backs the thirty misc columns, so code that wants to loop over
        /// them must name each property in turn or use reflection.
        /// </summary>
        private string _Order_Trouble_Misc_25;
        [Column("Order_Trouble_Misc_25")]
        public string Order_Trouble_Misc_25
        {
            get { return _Order_Trouble_Misc_25; }
            set { _Order_Trouble_Misc_25 = value; MarkColumnModified("Order_Trouble_Misc_25"); }
        }

        private string _Order_Trouble_Misc_26;
        [Column("Order_Trouble_Misc_26")]
        public string Order_Trouble_Misc_26
        {
            get { return _Order_Trouble_Misc_26; }
            set { _Order_Trouble_Misc_26 = value; MarkColumnModified("Order_Trouble_Misc_26"); }
        }

        private string _Order_Trouble_Misc_27;
        [Column("Order_Trouble_Misc_27")]
        public string Order_Trouble_Misc_27
        {
            get { return _Order_Trouble_Misc_27; }
            set { _Order_Trouble_Misc_27 = value; MarkColumnModified("Order_Trouble_Misc_27"); }
        }

        private string _Order_Trouble_Misc_28;
        [Column("Order_Trouble_Misc_28")]
        public string Order_Trouble_Misc_28
        {
            get { return _Order_Trouble_Misc_28; }
            set { _Order_Trouble_Misc_28 = value; MarkColumnModified("Order_Trouble_Misc_28"); }
        }

        private string _Order_Trouble_Misc_29;
        [Column("Order_Trouble_Misc_29")]
        public string Order_Trouble_Misc_29
        {
            get { return _Order_Trouble_Misc_29; }
            set { _Order_Trouble_Misc_29 = value; MarkColumnModified("Order_Trouble_Misc_29"); }
        }

        /// <summary>
        /// Order_Trouble_Misc_30 ends the order block. The properties after it repeat the task
        /// columns that GeneralTaskNoteList also carries, with the same names, types and order.
        /// </summary>
        private string _Order_Trouble_Misc_30;
        [Column("Order_Trouble_Misc_30")]
        public string Order_Trouble_Misc_30
        {
            get { return _Order_Trouble_Misc_30; }
            set { _Order_Trouble_Misc_30 = value; MarkColumnModified("Order_Trouble_Misc_30"); }
        }

        /// <summary>
        /// Priority_Number accepts any int or null; a priority of 0, a negative value and a missing
        /// one are all stored as given.
        /// </summary>
        private int? _Priority_Number;
        [Column("Priority_Number")]
        public int? Priority_Number
        {
            get { return _Priority_Number; }
            set { _Priority_Number = value; MarkColumnModified("Priority_Number"); }
        }

        private string _Task_Subject;
        [Column("Task_Subject")]
        public string Task_Subject
        {
            get { return _Task_Subject; }
            set { _Task_Subject = value; MarkColumnModified("Task_Subject"); }
        }

        /// <summary>
        /// These task-level dates differ from the Order_Trouble dates above. One row can carry both
        /// sets, for example an Open_Date on one day and an Order_Trouble_Open_Date on another, and
        /// setting one never changes the other.
        /// </summary>
        private System.DateTime? _Open_Date;
        [Column("Open_Date")]
        public System.DateTime? Open_Date
        {
            get { return _Open_Date; }
            set { _Open_Date = value; MarkColumnModified("Open_Date"); }
        }

        private System.DateTime? _Due_Date;
        [Column("Due_Date")]
        public System.DateTime? Due_Date
        {
            get { return _Due_Date; }
            set { _Due_Date = value; MarkColumnModified("Due_Date"); }
        }

        private System.DateTime? _Close_Date;
        [Column("Close_Date")]
        public System.DateTime? Close_Date
        {
            get { return _Close_Date; }
            set { _Close_Date = value; MarkColumnModified("Close_Date"); }
        }

        /// <summary>
        /// Type and status are names here; this class has no GUID property for either, unlike the
        /// TaskTypeGUID and TaskStatusGUID of GeneralTaskMain.
        /// </summary>
        private string _General_Task_Type;
        [Column("General_Task_Type")]
        public string General_Task_Type
        {
            get { return _General_Task_Type; }
            set { _General_Task_Type = value; MarkColumnModified("General_Task_Type"); }
        }

        private string _General_Task_Status;
        [Column("General_Task_Status")]
        public string General_Task_Status
        {
            get { return _General_Task_Status; }
            set { _General_Task_Status = value; MarkColumnModified("General_Task_Status"); }
        }

        /// <summary>
        /// The two estimates are unrelated columns. Setting Estimated_Days_To_Complete to 2 leaves
        /// Estimated_Hours_To_Complete as it was rather than making it 16 or 48.
        /// </summary>
        private int? _Estimated_Hours_To_Complete;
        [Column("Estimated_Hours_To_Complete")]
        public int? Estimated_Hours_To_Complete
        {
            get { return _Estimated_Hours_To_Complete; }
            set { _Estimated_Hours_To_Complete = value; MarkColumnModified("Estimated_Hours_To_Complete"); }
        }

        private int? _Estimated_Days_To_Complete;
        [Column("Estimated_Days_To_Complete")]
        public int? Estimated_Days_To_Complete
        {
            get { return _Estimated_Days_To_Complete; }
            set { _Estimated_Days_To_Complete = value; MarkColumnModified("Estimated_Days_To_Complete"); }
        }

        /// <summary>
        /// Only the organization's name is held; unlike GeneralTaskMain, this class has no
        /// OrganizationGUID or SubscriberGUID property.
        /// </summary>
        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// These five General_Task_Misc columns are separate from the thirty Order_Trouble_Misc
        /// ones. Writing General_Task_Misc_1 reports only "General_Task_Misc_1", never
        /// Order_Trouble_Misc_1.
        /// </summary>
        private string _General_Task_Misc_1;
        [Column("General_Task_Misc_1")]
        public string General_Task_Misc_1
        {
            get { return _General_Task_Misc_1; }
            set { _General_Task_Misc_1 = value; MarkColumnModified("General_Task_Misc_1"); }
        }

        private string _General_Task_Misc_2;
        [Column("General_Task_Misc_2")]
        public string General_Task_Misc_2
        {
            get { return _General_Task_Misc_2; }
            set { _General_Task_Misc_2 = value; MarkColumnModified("General_Task_Misc_2"); }
        }

        private string _General_Task_Misc_3;
        [Column("General_Task_Misc_3")]
        public string General_Task_Misc_3
        {
            get { return _General_Task_Misc_3; }
            set { _General_Task_Misc_3 = value; MarkColumnModified("General_Task_Misc_3"); }
        }

        private string _General_Task_Misc_4;
        [Column("General_Task_Misc_4")]
        public string General_Task_Misc_4
        {
            get { return _General_Task_Misc_4; }
            set { _General_Task_Misc_4 = value; MarkColumnModified("General_Task_Misc_4"); }
        }

        private string _General_Task_Misc_5;
        [Column("General_Task_Misc_5")]
        public string General_Task_Misc_5
        {
            get { return _General_Task_Misc_5; }
            set { _General_Task_Misc_5 = value; MarkColumnModified("General_Task_Misc_5"); }
        }

        /// <summary>
        /// Task_Description and Order_Trouble_Description are distinct columns, so a row may carry
        /// a task description and an order or trouble description that differ.
        /// </summary>
        private string _Task_Description;
        [Column("Task_Description")]
        public string Task_Description
        {
            get { return _Task_Description; }
            set { _Task_Description = value; MarkColumnModified("Task_Description"); }
        }

        /// <summary>
        /// Vendor_Award_Date and Delivery_Date are both nullable and no rule ties one to the other,
        /// so a delivery date earlier than the award date is accepted.
        /// </summary>
        private System.DateTime? _Vendor_Award_Date;
        [Column("Vendor_Award_Date")]
        public System.DateTime? Vendor_Award_Date
        {
            get { return _Vendor_Award_Date; }
            set { _Vendor_Award_Date = value; MarkColumnModified("Vendor_Award_Date"); }
        }

        /// <summary>
        /// Delivery_Date is the last mapped property. Like every other setter, this one writes the
        /// backing field before calling MarkColumnModified, so the new value is already in place
        /// when that call runs.
        /// </summary>
        private System.DateTime? _Delivery_Date;
        [Column("Delivery_Date")]
        public System.DateTime? Delivery_Date
        {
            get { return _Delivery_Date; }
            set { _Delivery_Date = value; MarkColumnModified("Delivery_Date"); }
        }
    }
}
