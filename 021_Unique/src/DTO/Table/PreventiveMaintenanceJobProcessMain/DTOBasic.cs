/*
 * Maps one row of tblPreventiveMaintenanceJobProcessMain onto an object with five columns. Each
 * property carries an NPoco Column attribute and a reflection ColumnAttribute, and both give the
 * same column name. The class satisfies IProcessMain by routing that interface's StartDate onto
 * the start-date column. Copy gives a separate duplicate.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
namespace Unique.DTO.Table.PreventiveMaintenanceJobProcessMain
{

    // Table:PreventiveMaintenanceJobProcessMain
    [Unique.Lib.NPoco.TableName("tblPreventiveMaintenanceJobProcessMain")]
    [Unique.Lib.NPoco.PrimaryKey("GUID" )]  //There should be a field with the same attribute of ColumnAttribute
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("tblPreventiveMaintenanceJobProcessMain")]
    [ Unique.Lib.NPoco.ExplicitColumns ]
    [Serializable]
    public class DTOBasic:IProcessMain, Unique.CoreBase.DTO.IDTOBase 
    {

        /// <summary>
        /// This is an explicit implementation, so code holding an IProcessMain reads and writes the
        /// same storage as PreventiveMaintenanceJobStartDate, and the two names can never disagree.
        /// </summary>
        DateTime IProcessMain.StartDate { get => PreventiveMaintenanceJobStartDate; set => PreventiveMaintenanceJobStartDate = value; }

        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [PrimaryKey]
        public System.Guid GUID { set; get; }
        
        [Unique.Lib.NPoco.Column("PreventiveMaintenanceJobMainGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PreventiveMaintenanceJobMainGUID")]
        public System.Guid PreventiveMaintenanceJobMainGUID { set; get; }
        
        [Unique.Lib.NPoco.Column("PreventiveMaintenanceJobScheduleGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("PreventiveMaintenanceJobScheduleGUID")]
        public System.Guid PreventiveMaintenanceJobScheduleGUID { set; get; }
        
        [Unique.Lib.NPoco.Column("Preventive_Maintenance_Job_Start_Date")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Preventive_Maintenance_Job_Start_Date")]
        public System.DateTime PreventiveMaintenanceJobStartDate { set; get; }
        
        [Unique.Lib.NPoco.Column("Preventive_Maintenance_Job_Status")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Preventive_Maintenance_Job_Status")]
        public System.Byte PreventiveMaintenanceJobStatus { set; get; }
        

        /// <summary>
        /// MemberwiseClone makes a shallow copy, but every field here is a Guid, DateTime or Byte
        /// value, so editing the copy never changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
