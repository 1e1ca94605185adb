/*
 * Maps one row of the WorkProjectFullApprovalList table onto a serializable object. Each property
 * stores its value in a private backing field, and each setter passes the column name to
 * MarkColumnModified from CairsDBRecord. The class carries text columns for site, organization and
 * building beside the matching GUID columns, open and close dates, four nullable int totals, a
 * component text and an order status. It checks no values and keeps the text and GUID columns in
 * step only as far as the row supplies them.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns maps only members marked with Column, and the TableName attribute, not the
    /// class name, picks the table.
    /// </summary>
    [Serializable]
    [TableName("WorkProjectFullApprovalList")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkProjectFullApprovalList : CairsDBRecord<WorkProjectFullApprovalList>
    {
        /// <summary>
        /// GUID is non-nullable, so every instance carries an identifier value.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Request_Number;
        [Column("Request_Number")]
        public string Request_Number
        {
            get { return _Request_Number; }
            set { _Request_Number = value; MarkColumnModified("Request_Number"); }
        }

        /// <summary>
        /// Site, Organization and Building are text columns separate from SiteGUID,
        /// OrganizationGUID and BuildingGUID. Setting one of a pair does not change the other.
        /// </summary>
        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Organization;
        [Column("Organization")]
        public string Organization
        {
            get { return _Organization; }
            set { _Organization = value; MarkColumnModified("Organization"); }
        }

        private string _Building;
        [Column("Building")]
        public string Building
        {
            get { return _Building; }
            set { _Building = value; MarkColumnModified("Building"); }
        }

        /// <summary>
        /// Open_Date is non-nullable while Close_Date is nullable, so an instance always has an
        /// open date but may lack a close date.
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
        /// SiteGUID is non-nullable, whereas OrganizationGUID and BuildingGUID below are Guid? and
        /// may be null.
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

        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }

        /// <summary>
        /// RM_Tot_Approved, RM_Tot_No_Approval_Needed, RM_Tot_Pending and RM_Tot_Rejected are int?.
        /// A null total stays distinct from 0, so summing them needs null handling; for example 3 +
        /// null gives null in C#.
        /// </summary>
        private int? _RM_Tot_Approved;
        [Column("RM_Tot_Approved")]
        public int? RM_Tot_Approved
        {
            get { return _RM_Tot_Approved; }
            set { _RM_Tot_Approved = value; MarkColumnModified("RM_Tot_Approved"); }
        }

        private int? _RM_Tot_No_Approval_Needed;
        [Column("RM_Tot_No_Approval_Needed")]
        public int? RM_Tot_No_Approval_Needed
        {
            get { return _RM_Tot_No_Approval_Needed; }
            set { _RM_Tot_No_Approval_Needed = value; MarkColumnModified("RM_Tot_No_Approval_Needed"); }
        }

        private int? _RM_Tot_Pending;
        [Column("RM_Tot_Pending")]
        public int? RM_Tot_Pending
        {
            get { return _RM_Tot_Pending; }
            set { _RM_Tot_Pending = value; MarkColumnModified("RM_Tot_Pending"); }
        }

        private int? _RM_Tot_Rejected;
        [Column("RM_Tot_Rejected")]
        public int? RM_Tot_Rejected
        {
            get { return _RM_Tot_Rejected; }
            set { _RM_Tot_Rejected = value; MarkColumnModified("RM_Tot_Rejected"); }
        }

        /// <summary>
        /// Component_Number_or_Name is a single string column, with no check on whether it holds a
        /// number or a name.
        /// </summary>
        private string _Component_Number_or_Name;
        [Column("Component_Number_or_Name")]
        public string Component_Number_or_Name
        {
            get { return _Component_Number_or_Name; }
            set { _Component_Number_or_Name = value; MarkColumnModified("Component_Number_or_Name"); }
        }

        /// <summary>
        /// Order_Status is byte? here, as in WorkPackageList and WorkProjectApprovalList, so values
        /// from those classes fit without conversion.
        /// </summary>
        private byte? _Order_Status;
        [Column("Order_Status")]
        public byte? Order_Status
        {
            get { return _Order_Status; }
            set { _Order_Status = value; MarkColumnModified("Order_Status"); }
        }
    }
}
