/*
 * Maps one row of the Work_Order_Main table per work order. A row holds its number, site, optional
 * links to workflow, building, switch, organization, subscriber, customer code, account and
 * category, several dates, two status bytes, contact details and thirty free-text slots. Every
 * property pairs a backing field with a setter that stores the value and then reports the column
 * name to MarkColumnModified in CairsDBRecord, so the base class sees each assignment in the order
 * it happens. Nothing here validates, converts or cross-checks values, and a fresh instance holds
 * C# defaults until the mapper or a caller assigns columns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns means only members with a Column attribute are mapped, so a property added
    /// without one is neither read nor written. No constructor is declared, so unlike
    /// WorkOrderLogTime a new WorkOrderMain() holds default(Guid) in GUID until something assigns
    /// it.
    /// </summary>
    [Serializable]
    [TableName("Work_Order_Main")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderMain : CairsDBRecord<WorkOrderMain>
    {
        /// <summary>
        /// The setter never compares old and new values, so writing GUID = GUID still calls
        /// MarkColumnModified("GUID"). The same holds for every property below.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Order_Number and Alternate_Order_Number are plain strings with no length or format
        /// check, and null is stored as given.
        /// </summary>
        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        /// <summary>
        /// SiteGUID is not nullable, unlike most references in this class, so it can never read as
        /// null and an unset instance carries default(Guid).
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// As a Guid?, null is a distinct state from every Guid value, including default(Guid), and
        /// reads back as HasValue == false.
        /// </summary>
        private System.Guid? _WorkFlowGUID;
        [Column("WorkFlowGUID")]
        public System.Guid? WorkFlowGUID
        {
            get { return _WorkFlowGUID; }
            set { _WorkFlowGUID = value; MarkColumnModified("WorkFlowGUID"); }
        }

        /// <summary>
        /// The Description column name also appears in WorkOrderLogTime and
        /// WorkOrderMainWorkCenter. Each instance records only its own assignments, and nothing
        /// here keeps those values in step.
        /// </summary>
        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        /// <summary>
        /// WorkOrderMainWorkCenter spells the matching property Created_by_User_GUID, so a
        /// case-sensitive name match between the two types will not pair them.
        /// </summary>
        private System.Guid? _Created_By_User_GUID;
        [Column("Created_By_User_GUID")]
        public System.Guid? Created_By_User_GUID
        {
            get { return _Created_By_User_GUID; }
            set { _Created_By_User_GUID = value; MarkColumnModified("Created_By_User_GUID"); }
        }

        /// <summary>
        /// Open_Date and Close_Date are nullable, so an order can lack either one. System_Open_Date
        /// below is not nullable and reads as DateTime.MinValue until it is set.
        /// </summary>
        private System.DateTime? _Open_Date;
        [Column("Open_Date")]
        public System.DateTime? Open_Date
        {
            get { return _Open_Date; }
            set { _Open_Date = value; MarkColumnModified("Open_Date"); }
        }

        private System.DateTime? _Close_Date;
        [Column("Close_Date")]
        public System.DateTime? Close_Date
        {
            get { return _Close_Date; }
            set { _Close_Date = value; MarkColumnModified("Close_Date"); }
        }

        /// <summary>
        /// Because this value is never null, a comparison such as System_Open_Date &lt; Open_Date
        /// is a lifted comparison that yields false whenever Open_Date is null. Check
        /// Open_Date.HasValue first when order matters.
        /// </summary>
        private System.DateTime _System_Open_Date;
        [Column("System_Open_Date")]
        public System.DateTime System_Open_Date
        {
            get { return _System_Open_Date; }
            set { _System_Open_Date = value; MarkColumnModified("System_Open_Date"); }
        }

        /// <summary>
        /// System_Close_Date and Close_Date are independent setters, so closing one does not touch
        /// the other. A row can have either, both or neither.
        /// </summary>
        private System.DateTime? _System_Close_Date;
        [Column("System_Close_Date")]
        public System.DateTime? System_Close_Date
        {
            get { return _System_Close_Date; }
            set { _System_Close_Date = value; MarkColumnModified("System_Close_Date"); }
        }

        /// <summary>
        /// Current_Status is a byte, so it only holds 0 to 255. An int needs a cast, and in an
        /// unchecked context (byte)300 silently stores 44 (300 − 256).
        /// </summary>
        private byte _Current_Status;
        [Column("Current_Status")]
        public byte Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        /// <summary>
        /// Current_Time_Frame is also a byte with the same 0 to 255 range, and this class attaches
        /// no meaning to its values.
        /// </summary>
        private byte _Current_Time_Frame;
        [Column("Current_Time_Frame")]
        public byte Current_Time_Frame
        {
            get { return _Current_Time_Frame; }
            set { _Current_Time_Frame = value; MarkColumnModified("Current_Time_Frame"); }
        }

        /// <summary>
        /// BuildingGUID, SwitchGUID, OrganizationGUID, SubscriberGUID, CustomerCodeGUID and
        /// AccountGUID are all Guid?, so each can be left null on its own, and none is checked
        /// against another.
        /// </summary>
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

        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private System.Guid? _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid? AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }

        /// <summary>
        /// Contact_Name and Contact_Phone are held as strings. A phone value keeps its leading
        /// zeros and punctuation exactly as assigned.
        /// </summary>
        private string _Alternate_Order_Number;
        [Column("Alternate_Order_Number")]
        public string Alternate_Order_Number
        {
            get { return _Alternate_Order_Number; }
            set { _Alternate_Order_Number = value; MarkColumnModified("Alternate_Order_Number"); }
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
        /// IsTroubleTicket has three states: true, false and null. A test like if (IsTroubleTicket
        /// == true) treats null the same as false.
        /// </summary>
        private bool? _IsTroubleTicket;
        [Column("IsTroubleTicket")]
        public bool? IsTroubleTicket
        {
            get { return _IsTroubleTicket; }
            set { _IsTroubleTicket = value; MarkColumnModified("IsTroubleTicket"); }
        }

        /// <summary>
        /// The setter passes "TCOGuid" with exactly this casing, matching its Column attribute.
        /// Keep the two strings identical if either changes.
        /// </summary>
        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        /// <summary>
        /// Due_Date is nullable, so the lifted comparison Due_Date &lt; DateTime.Now returns false
        /// when it is null. An order without a due date therefore never compares as past due.
        /// </summary>
        private System.DateTime? _Due_Date;
        [Column("Due_Date")]
        public System.DateTime? Due_Date
        {
            get { return _Due_Date; }
            set { _Due_Date = value; MarkColumnModified("Due_Date"); }
        }

        /// <summary>
        /// Portal_Request is stored as text with no parsing. The portal creator's key is kept
        /// separately in Portal_Created_By_Subscriber_GUID at the end of the class.
        /// </summary>
        private string _Portal_Request;
        [Column("Portal_Request")]
        public string Portal_Request
        {
            get { return _Portal_Request; }
            set { _Portal_Request = value; MarkColumnModified("Portal_Request"); }
        }

        /// <summary>
        /// The category is held here as a nullable key, while WorkOrderMainWorkCenter exposes only
        /// a Work_Order_Category string.
        /// </summary>
        private System.Guid? _WorkOrderCategoryGUID;
        [Column("WorkOrderCategoryGUID")]
        public System.Guid? WorkOrderCategoryGUID
        {
            get { return _WorkOrderCategoryGUID; }
            set { _WorkOrderCategoryGUID = value; MarkColumnModified("WorkOrderCategoryGUID"); }
        }

        /// <summary>
        /// Order_Trouble_Misc_1 through Order_Trouble_Misc_30 are thirty string columns with
        /// identical handling. A reflection lookup built as "Order_Trouble_Misc_" + i finds a
        /// property only for i from 1 to 30.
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
        /// Each slot's setter passes its own column name. If one passed a neighbouring slot's name,
        /// it would store into the right field but mark the wrong column, so the number in the
        /// field, attribute and string must match.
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

        /// <summary>
        /// Null and the empty string stay distinct in these slots, because neither getter nor
        /// setter converts one into the other.
        /// </summary>
        private string _Order_Trouble_Misc_14;
        [Column("Order_Trouble_Misc_14")]
        public string Order_Trouble_Misc_14
        {
            get { return _Order_Trouble_Misc_14; }
            set { _Order_Trouble_Misc_14 = value; MarkColumnModified("Order_Trouble_Misc_14"); }
        }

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

        /// <summary>
        /// The setters neither trim nor truncate, so a string longer than its database column is
        /// held here in full.
        /// </summary>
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
        /// WorkOrderMainWorkCenter carries the same thirty Order_Trouble_Misc names, so a
        /// name-based copy between the two types pairs every slot.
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
        /// This is the last slot. A thirty-first would need its own backing field, a Column
        /// attribute and a setter passing the same name, or ExplicitColumns would leave it
        /// unmapped.
        /// </summary>
        private string _Order_Trouble_Misc_30;
        [Column("Order_Trouble_Misc_30")]
        public string Order_Trouble_Misc_30
        {
            get { return _Order_Trouble_Misc_30; }
            set { _Order_Trouble_Misc_30 = value; MarkColumnModified("Order_Trouble_Misc_30"); }
        }

        /// <summary>
        /// This nullable reference is separate from Created_By_User_GUID and SubscriberGUID, and
        /// setting one does not change the others.
        /// </summary>
        private System.Guid? _Portal_Created_By_Subscriber_GUID;
        [Column("Portal_Created_By_Subscriber_GUID")]
        public System.Guid? Portal_Created_By_Subscriber_GUID
        {
            get { return _Portal_Created_By_Subscriber_GUID; }
            set { _Portal_Created_By_Subscriber_GUID = value; MarkColumnModified("Portal_Created_By_Subscriber_GUID"); }
        }
    }
}
