/*
 * Maps one row of tblPreventiveMaintenanceJobProcessMain to an object whose setters store the
 * value and pass the matching column name to MarkColumnModified. The constructor gives each new
 * instance a fresh Guid key, because the primary key is not auto-incremented. The job and schedule
 * Guid fields only hold keys; nothing here checks that they match existing rows or each other.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("tblPreventiveMaintenanceJobProcessMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobProcessMain : CairsDBRecord<PreventiveMaintenanceJobProcessMain>
    {
        public PreventiveMaintenanceJobProcessMain()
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

        private System.Guid _PreventiveMaintenanceJobMainGUID;
        [Column("PreventiveMaintenanceJobMainGUID")]
        public System.Guid PreventiveMaintenanceJobMainGUID
        {
            get { return _PreventiveMaintenanceJobMainGUID; }
            set { _PreventiveMaintenanceJobMainGUID = value; MarkColumnModified("PreventiveMaintenanceJobMainGUID"); }
        }

        private System.Guid _PreventiveMaintenanceJobScheduleGUID;
        [Column("PreventiveMaintenanceJobScheduleGUID")]
        public System.Guid PreventiveMaintenanceJobScheduleGUID
        {
            get { return _PreventiveMaintenanceJobScheduleGUID; }
            set { _PreventiveMaintenanceJobScheduleGUID = value; MarkColumnModified("PreventiveMaintenanceJobScheduleGUID"); }
        }

        /// <summary>
        /// Non-nullable, so an unassigned start date reads DateTime.MinValue rather than null.
        /// Callers that need a real date must set it before saving.
        /// </summary>
        private System.DateTime _Preventive_Maintenance_Job_Start_Date;
        [Column("Preventive_Maintenance_Job_Start_Date")]
        public System.DateTime Preventive_Maintenance_Job_Start_Date
        {
            get { return _Preventive_Maintenance_Job_Start_Date; }
            set { _Preventive_Maintenance_Job_Start_Date = value; MarkColumnModified("Preventive_Maintenance_Job_Start_Date"); }
        }

        /// <summary>
        /// A plain byte, so it reads 0 until assigned and cannot hold values above 255. The class
        /// attaches no meaning to the numbers.
        /// </summary>
        private byte _Preventive_Maintenance_Job_Status;
        [Column("Preventive_Maintenance_Job_Status")]
        public byte Preventive_Maintenance_Job_Status
        {
            get { return _Preventive_Maintenance_Job_Status; }
            set { _Preventive_Maintenance_Job_Status = value; MarkColumnModified("Preventive_Maintenance_Job_Status"); }
        }
    }
}
