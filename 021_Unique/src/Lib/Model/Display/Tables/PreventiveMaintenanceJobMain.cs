/*
 * Maps one preventive maintenance job: a name, a type GUID, a description and four bool flags.
 * Each setter stores its value and then calls the inherited MarkColumnModified with the column's
 * name. The constructor gives the job a random key through the GUID setter, so a new job starts
 * with that column flagged.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PreventiveMaintenanceJobMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobMain : CairsDBRecord<PreventiveMaintenanceJobMain>
    {
        public PreventiveMaintenanceJobMain()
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

        private string _Preventive_Maintenance_Job_Name;
        [Column("Preventive_Maintenance_Job_Name")]
        public string Preventive_Maintenance_Job_Name
        {
            get { return _Preventive_Maintenance_Job_Name; }
            // Preventive_Maintenance_Job_Name and the description are free text; the setters
            // accept null and do no length check.
            set { _Preventive_Maintenance_Job_Name = value; MarkColumnModified("Preventive_Maintenance_Job_Name"); }
        }

        private System.Guid _PreventiveMaintenanceJobTypeGUID;
        [Column("PreventiveMaintenanceJobTypeGUID")]
        public System.Guid PreventiveMaintenanceJobTypeGUID
        {
            get { return _PreventiveMaintenanceJobTypeGUID; }
            // PreventiveMaintenanceJobTypeGUID is not nullable, so every job object carries a type
            // value rather than null.
            set { _PreventiveMaintenanceJobTypeGUID = value; MarkColumnModified("PreventiveMaintenanceJobTypeGUID"); }
        }

        private string _Preventive_Maintenance_Job_Description;
        [Column("Preventive_Maintenance_Job_Description")]
        public string Preventive_Maintenance_Job_Description
        {
            get { return _Preventive_Maintenance_Job_Description; }
            set { _Preventive_Maintenance_Job_Description = value; MarkColumnModified("Preventive_Maintenance_Job_Description"); }
        }

        private bool _Start_Order_or_Trouble_For_Job;
        [Column("Start_Order_or_Trouble_For_Job")]
        public bool Start_Order_or_Trouble_For_Job
        {
            get { return _Start_Order_or_Trouble_For_Job; }
            // The four flags start false on a new job, because the constructor assigns only GUID.
            set { _Start_Order_or_Trouble_For_Job = value; MarkColumnModified("Start_Order_or_Trouble_For_Job"); }
        }

        private bool _Send_Email_For_Job;
        [Column("Send_Email_For_Job")]
        public bool Send_Email_For_Job
        {
            get { return _Send_Email_For_Job; }
            // Send_Email_For_Job and Show_Notification_For_Job are independent columns; setting
            // one flags only its own name.
            set { _Send_Email_For_Job = value; MarkColumnModified("Send_Email_For_Job"); }
        }

        private bool _Show_Notification_For_Job;
        [Column("Show_Notification_For_Job")]
        public bool Show_Notification_For_Job
        {
            get { return _Show_Notification_For_Job; }
            set { _Show_Notification_For_Job = value; MarkColumnModified("Show_Notification_For_Job"); }
        }

        private bool _Wait_for_Order_to_Close;
        [Column("Wait_for_Order_to_Close")]
        public bool Wait_for_Order_to_Close
        {
            get { return _Wait_for_Order_to_Close; }
            // The column names mix "for" and "For" (Wait_for_Order_to_Close beside
            // Send_Email_For_Job), and each is copied character for character into both the
            // attribute and the MarkColumnModified call.
            set { _Wait_for_Order_to_Close = value; MarkColumnModified("Wait_for_Order_to_Close"); }
        }
    }
}
