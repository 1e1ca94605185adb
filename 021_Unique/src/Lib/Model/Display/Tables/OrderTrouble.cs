/*
 * Maps the OrderTrouble table, keyed by a GUID the client supplies. Alongside the key it holds an
 * order number, dates, status values, contact details and a set of GUID references to other
 * records. The constructor assigns a new GUID through the property, so that column is already
 * marked modified on a fresh instance. Every other setter stores its value and reports its own
 * column name to MarkColumnModified from CairsDBRecord. Non-nullable columns such as SiteGUID,
 * CurrentTimeFrame, System_Open_Date and Current_Status start at their type defaults, while the
 * nullable GUID and date columns start as null.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OrderTrouble")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class OrderTrouble : CairsDBRecord<OrderTrouble>
    {
        /// <summary>
        /// The key is not generated by the database (AutoIncrement = false), so this constructor is
        /// where a new record gets its identity. Assigning GUID later replaces that identity and
        /// marks the column again.
        /// </summary>
        public OrderTrouble()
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

        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        /// <summary>
        /// Apart from GUID, SiteGUID is the only reference column that is not nullable. A new
        /// instance therefore holds Guid.Empty here until set, rather than null.
        /// </summary>
        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _WorkFlowGUID;
        [Column("WorkFlowGUID")]
        public System.Guid? WorkFlowGUID
        {
            get { return _WorkFlowGUID; }
            set { _WorkFlowGUID = value; MarkColumnModified("WorkFlowGUID"); }
        }

        /// <summary>
        /// CurrentTimeFrame is a byte holding 0 to 255 and defaults to 0. OrderTroubleActivity uses
        /// the same byte type for its TimeFrame column.
        /// </summary>
        private byte _CurrentTimeFrame;
        [Column("CurrentTimeFrame")]
        public byte CurrentTimeFrame
        {
            get { return _CurrentTimeFrame; }
            set { _CurrentTimeFrame = value; MarkColumnModified("CurrentTimeFrame"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private System.Guid? _Created_By_User_GUID;
        [Column("Created_By_User_GUID")]
        public System.Guid? Created_By_User_GUID
        {
            get { return _Created_By_User_GUID; }
            set { _Created_By_User_GUID = value; MarkColumnModified("Created_By_User_GUID"); }
        }

        /// <summary>
        /// Last_Opened_By_User_GUID and Last_Opened are separate columns, so setting one neither
        /// updates nor marks the other.
        /// </summary>
        private System.Guid? _Last_Opened_By_User_GUID;
        [Column("Last_Opened_By_User_GUID")]
        public System.Guid? Last_Opened_By_User_GUID
        {
            get { return _Last_Opened_By_User_GUID; }
            set { _Last_Opened_By_User_GUID = value; MarkColumnModified("Last_Opened_By_User_GUID"); }
        }

        private System.DateTime? _Last_Opened;
        [Column("Last_Opened")]
        public System.DateTime? Last_Opened
        {
            get { return _Last_Opened; }
            set { _Last_Opened = value; MarkColumnModified("Last_Opened"); }
        }

        /// <summary>
        /// Open_Date and Close_Date are nullable and kept apart from System_Open_Date and
        /// System_Close_Date. Nothing here copies one pair into the other.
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
        /// System_Open_Date is non-nullable, so an instance that is never given a value holds
        /// DateTime.MinValue rather than null.
        /// </summary>
        private System.DateTime _System_Open_Date;
        [Column("System_Open_Date")]
        public System.DateTime System_Open_Date
        {
            get { return _System_Open_Date; }
            set { _System_Open_Date = value; MarkColumnModified("System_Open_Date"); }
        }

        private System.DateTime? _System_Close_Date;
        [Column("System_Close_Date")]
        public System.DateTime? System_Close_Date
        {
            get { return _System_Close_Date; }
            set { _System_Close_Date = value; MarkColumnModified("System_Close_Date"); }
        }

        /// <summary>
        /// Current_Status is a byte from 0 to 255 that defaults to 0, and this class attaches no
        /// meaning to its values.
        /// </summary>
        private byte _Current_Status;
        [Column("Current_Status")]
        public byte Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        /// <summary>
        /// The nullable GUID references from BuildingGUID through AccountGUID are each optional.
        /// Null means no reference, which is distinct from Guid.Empty, and nothing here requires
        /// any of them to be set.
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
        /// Alternate_Order_Number is a separate free-text column, and nothing here keeps it
        /// consistent with Order_Number.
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

        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        /// <summary>
        /// Due_Date is nullable and independent of Open_Date. No check keeps it on or after the
        /// open date.
        /// </summary>
        private System.DateTime? _Due_Date;
        [Column("Due_Date")]
        public System.DateTime? Due_Date
        {
            get { return _Due_Date; }
            set { _Due_Date = value; MarkColumnModified("Due_Date"); }
        }

        /// <summary>
        /// Portal_Request is stored as a string, and this class neither parses nor validates its
        /// contents.
        /// </summary>
        private string _Portal_Request;
        [Column("Portal_Request")]
        public string Portal_Request
        {
            get { return _Portal_Request; }
            set { _Portal_Request = value; MarkColumnModified("Portal_Request"); }
        }

        /// <summary>
        /// WorkOrderCategoryGUID is the last column. Like the other optional references, it stays
        /// null until assigned.
        /// </summary>
        private System.Guid? _WorkOrderCategoryGUID;
        [Column("WorkOrderCategoryGUID")]
        public System.Guid? WorkOrderCategoryGUID
        {
            get { return _WorkOrderCategoryGUID; }
            set { _WorkOrderCategoryGUID = value; MarkColumnModified("WorkOrderCategoryGUID"); }
        }
    }
}
