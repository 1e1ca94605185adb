/*
 * Returns the table name and each column name of tblPreventiveMaintenanceJobProcessMain through
 * instance methods, each name optionally prefixed with the table name and a dot. The strings
 * repeat those in SchemaDef and in the DTOBasic Column attributes, so a renamed column must be
 * changed in all three places. Query.GetHelper passes this class to DTOBasic's query helper as a
 * type argument.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.PreventiveMaintenanceJobProcessMain
{
public class SchemaName
{

        public string TableOrViewName()
        {
            return "tblPreventiveMaintenanceJobProcessMain";   //Just the name of the table,excluding the scheman name.
        }

        //Field Name Def
        public string FnGUID(bool includeTableName=false)
        {
             string fieldName="GUID";
             if (includeTableName) {
                 fieldName = "tblPreventiveMaintenanceJobProcessMain." + fieldName;
             }
            return fieldName;
        }
        public string FnPreventiveMaintenanceJobMainGUID(bool includeTableName=false)
        {
             // Example: with includeTableName true this gives
             // "tblPreventiveMaintenanceJobProcessMain.PreventiveMaintenanceJobMainGUID", which is
             // needed when a joined table has the same column.
             string fieldName="PreventiveMaintenanceJobMainGUID";
             if (includeTableName) {
                 fieldName = "tblPreventiveMaintenanceJobProcessMain." + fieldName;
             }
            return fieldName;
        }
        public string FnPreventiveMaintenanceJobScheduleGUID(bool includeTableName=false)
        {
             string fieldName="PreventiveMaintenanceJobScheduleGUID";
             if (includeTableName) {
                 fieldName = "tblPreventiveMaintenanceJobProcessMain." + fieldName;
             }
            return fieldName;
        }
        /// <summary>
        /// The column name uses underscores, unlike the property PreventiveMaintenanceJobStartDate,
        /// so the property name cannot be passed where the column name is expected.
        /// </summary>
        public string FnPreventiveMaintenanceJobStartDate(bool includeTableName=false)
        {
             string fieldName="Preventive_Maintenance_Job_Start_Date";
             if (includeTableName) {
                 fieldName = "tblPreventiveMaintenanceJobProcessMain." + fieldName;
             }
            return fieldName;
        }
        public string FnPreventiveMaintenanceJobStatus(bool includeTableName=false)
        {
             string fieldName="Preventive_Maintenance_Job_Status";
             if (includeTableName) {
                 fieldName = "tblPreventiveMaintenanceJobProcessMain." + fieldName;
             }
            return fieldName;
        }

}
}
