/*
 * Carries one row of WorkProjectRMApprovalStatus: request number and dates, subscriber, resource
 * manager, site, building and organization, plus a project-level approval status and notes. Each
 * setter stores its value and then calls MarkColumnModified with the column name, with no check or
 * comparison first.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkProjectRMApprovalStatus")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkProjectRMApprovalStatus : CairsDBRecord<WorkProjectRMApprovalStatus>
    {
        /// <summary>
        /// No PrimaryKey attribute is declared, so GUID is an ordinary mapped column here; unset,
        /// it reads Guid.Empty.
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
        /// Open_Date always has a value, DateTime.MinValue if never set, while Close_Date may be
        /// null.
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

        /// <summary>
        /// ResourceManagerGUID may be null while the Resource_Manager name holds text, or the
        /// reverse, because the class keeps them separately.
        /// </summary>
        private System.Guid? _ResourceManagerGUID;
        [Column("ResourceManagerGUID")]
        public System.Guid? ResourceManagerGUID
        {
            get { return _ResourceManagerGUID; }
            set { _ResourceManagerGUID = value; MarkColumnModified("ResourceManagerGUID"); }
        }

        private string _Resource_Manager;
        [Column("Resource_Manager")]
        public string Resource_Manager
        {
            get { return _Resource_Manager; }
            set { _Resource_Manager = value; MarkColumnModified("Resource_Manager"); }
        }

        /// <summary>
        /// SiteGUID is a plain Guid, unlike the nullable SubscriberGUID and ResourceManagerGUID, so
        /// a missing site shows as Guid.Empty.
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

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// Project_Approval_Notes is its own column, separate from the Notes column of
        /// WorkProjectRMApproval.
        /// </summary>
        private string _Project_Approval_Notes;
        [Column("Project_Approval_Notes")]
        public string Project_Approval_Notes
        {
            get { return _Project_Approval_Notes; }
            set { _Project_Approval_Notes = value; MarkColumnModified("Project_Approval_Notes"); }
        }

        /// <summary>
        /// Project_Approval_Status is a non-nullable int, so an unset row reads 0 and can't be told
        /// apart from a real 0 status. WorkProjectRMApprovalSource's RM_Approval_Status, by
        /// contrast, can be null.
        /// </summary>
        private int _Project_Approval_Status;
        [Column("Project_Approval_Status")]
        public int Project_Approval_Status
        {
            get { return _Project_Approval_Status; }
            set { _Project_Approval_Status = value; MarkColumnModified("Project_Approval_Status"); }
        }
    }
}
