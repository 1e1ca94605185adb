/*
 * Holds the table name and column names of tblPreventiveMaintenanceJobProcessMain as const
 * strings, and they must match the Column attributes on DTOBasic. Consts are copied into calling
 * code at compile time, so changing one means rebuilding those callers.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.PreventiveMaintenanceJobProcessMain
{
public class SchemaDef
{

        public const string TableOrViewName = "tblPreventiveMaintenanceJobProcessMain"; 
         //Field Name Definition
        public const string FdGUID = "GUID"; 
        public const string FdPreventiveMaintenanceJobMainGUID = "PreventiveMaintenanceJobMainGUID"; 
        public const string FdPreventiveMaintenanceJobScheduleGUID = "PreventiveMaintenanceJobScheduleGUID"; 
        public const string FdPreventiveMaintenanceJobStartDate = "Preventive_Maintenance_Job_Start_Date"; 
        public const string FdPreventiveMaintenanceJobStatus = "Preventive_Maintenance_Job_Status"; 
}
}
