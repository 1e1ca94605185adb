/*
 * Maps a row of the PM_Job_Type table, whose name differs from the class name, as a GUID key plus
 * the job type text. Each changed column is marked through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PM_Job_Type")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class PreventiveMaintenanceJobType : CairsDBRecord<PreventiveMaintenanceJobType>
    {
        public PreventiveMaintenanceJobType()
        {
            // Supplies the application-assigned key at construction, since AutoIncrement is false.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Preventive_Maintenance_Job_Type;
        [Column("Preventive_Maintenance_Job_Type")]
        public string Preventive_Maintenance_Job_Type
        {
            get { return _Preventive_Maintenance_Job_Type; }
            set { _Preventive_Maintenance_Job_Type = value; MarkColumnModified("Preventive_Maintenance_Job_Type"); }
        }
    }
}
