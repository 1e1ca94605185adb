/*
 * Represents one row of WorkProjectFullApprovalStatusTCO as an NPoco-mapped object, with the same
 * columns as WorkProjectFullApprovalStatus plus a nullable TCOGuid. Each property keeps its value
 * in a private field, and its setter stores the value and then passes the column by a literal name
 * to MarkColumnModified, inherited from CairsDBRecord. Among the value-type columns, only GUID,
 * Open_Date and SiteGUID are non-nullable. The class has no methods of its own and does no
 * database work.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns means only [Column] members are mapped, and TableName binds the class to its
    /// database object regardless of the class name. Field-based formatters used with
    /// [Serializable] restore values without running the setters, so no MarkColumnModified calls
    /// happen during deserialization.
    /// </summary>
    [Serializable]
    [TableName("WorkProjectFullApprovalStatusTCO")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkProjectFullApprovalStatusTCO : CairsDBRecord<WorkProjectFullApprovalStatusTCO>
    {
        /// <summary>
        /// A value-type key: an unassigned instance holds default(Guid), never null, so null checks
        /// cannot detect a missing GUID.
        /// </summary>
        private System.Guid _GUID;
        /// <summary>
        /// The attribute name and the setter literal are kept equal by hand. Change both together,
        /// since the setter does not derive the name from the attribute.
        /// </summary>
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // No old-versus-new comparison is made, so re-assigning an identical value still calls
            // MarkColumnModified.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Site text and SiteGUID below are independent columns; assigning one leaves the other as
        /// it was.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _General_Order_Number;
        [Column("General_Order_Number")]
        public string General_Order_Number
        {
            get { return _General_Order_Number; }
            set { _General_Order_Number = value; MarkColumnModified("General_Order_Number"); }
        }

        /// <summary>
        /// Order_Number and OrderGUID are both kept, one as text and one as a nullable key, with no
        /// check that they match.
        /// </summary>
        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        private System.Guid? _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid? OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        /// <summary>
        /// Raw nullable int with no enum or range defined here, so any value or null passes through
        /// the setter unchanged.
        /// </summary>
        private int? _Resource_Approval_Status;
        [Column("Resource_Approval_Status")]
        public int? Resource_Approval_Status
        {
            get { return _Resource_Approval_Status; }
            set { _Resource_Approval_Status = value; MarkColumnModified("Resource_Approval_Status"); }
        }

        /// <summary>
        /// Free-text notes; the setter accepts null and empty strings alike.
        /// </summary>
        private string _Resource_Notes;
        [Column("Resource_Notes")]
        public string Resource_Notes
        {
            get { return _Resource_Notes; }
            set { _Resource_Notes = value; MarkColumnModified("Resource_Notes"); }
        }

        private string _Package_Name;
        [Column("Package_Name")]
        public string Package_Name
        {
            get { return _Package_Name; }
            set { _Package_Name = value; MarkColumnModified("Package_Name"); }
        }

        private string _Organization;
        [Column("Organization")]
        public string Organization
        {
            get { return _Organization; }
            set { _Organization = value; MarkColumnModified("Organization"); }
        }

        /// <summary>
        /// Building pairs with BuildingGUID further down, and Organization with OrganizationGUID;
        /// each is assigned separately.
        /// </summary>
        private string _Building;
        [Column("Building")]
        public string Building
        {
            get { return _Building; }
            set { _Building = value; MarkColumnModified("Building"); }
        }

        /// <summary>
        /// This column sets the class apart from WorkProjectFullApprovalStatus. It is nullable, so
        /// check HasValue before reading Value, which throws InvalidOperationException on null. Its
        /// spelling is Guid rather than GUID as in the other key columns, and both the attribute
        /// and the setter literal use that exact spelling.
        /// </summary>
        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        /// <summary>
        /// Non-nullable, so an unset value reads as DateTime.MinValue. Close_Date is nullable, and
        /// no order between the two dates is enforced.
        /// </summary>
        private System.DateTime _Open_Date;
        [Column("Open_Date")]
        public System.DateTime Open_Date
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
        /// The subscriber key and name are independent; either may be null while the other is set.
        /// </summary>
        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private string _Subscriber_Name;
        [Column("Subscriber_Name")]
        public string Subscriber_Name
        {
            get { return _Subscriber_Name; }
            set { _Subscriber_Name = value; MarkColumnModified("Subscriber_Name"); }
        }

        /// <summary>
        /// This is a non-nullable site key, while the organization and building keys after it
        /// accept null.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        /// <summary>
        /// Start of the ten numbered string slots shared with the other two classes; every part of
        /// each slot must carry the same suffix.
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

        /// <summary>
        /// Each slot is a separate field and setter, so there is no indexed access; code that loops
        /// over the slots must list all ten names.
        /// </summary>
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

        /// <summary>
        /// This is the tenth string slot; the date slots that follow stop at five.
        /// </summary>
        private string _General_Order_Miscellaneous_10;
        [Column("General_Order_Miscellaneous_10")]
        public string General_Order_Miscellaneous_10
        {
            get { return _General_Order_Miscellaneous_10; }
            set { _General_Order_Miscellaneous_10 = value; MarkColumnModified("General_Order_Miscellaneous_10"); }
        }

        /// <summary>
        /// Date slots are nullable, so unset means null, unlike the non-nullable Open_Date.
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
        /// This is the last date slot. An eleventh string slot or a sixth date slot would need a
        /// new field, attribute and setter literal with a matching suffix.
        /// </summary>
        private System.DateTime? _General_Order_Date_5;
        [Column("General_Order_Date_5")]
        public System.DateTime? General_Order_Date_5
        {
            get { return _General_Order_Date_5; }
            set { _General_Order_Date_5 = value; MarkColumnModified("General_Order_Date_5"); }
        }

        /// <summary>
        /// This is the last column, matching its position in WorkProjectFullApprovalStatus. Mapping
        /// goes by Column name, so declaration order does not matter.
        /// </summary>
        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }
    }
}
