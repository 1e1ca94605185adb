/*
 * Compares two process-main rows column by column, and exposes a query helper bound to this
 * table's DTOBasic and SchemaName.
 */
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
namespace Unique.DTO.Table.PreventiveMaintenanceJobProcessMain
{
   public class Compare{
      /// <summary>
      /// Returns false at the first differing column, and a null argument throws on the first
      /// property read. DateTime inequality compares ticks only, so the same ticks with a different
      /// Kind still match.
      /// </summary>
      public static bool IsMatch(DTOBasic first,  DTOBasic second){
         if(first.GUID!=second.GUID)return false;
         if(first.PreventiveMaintenanceJobMainGUID!=second.PreventiveMaintenanceJobMainGUID)return false;
         if(first.PreventiveMaintenanceJobScheduleGUID!=second.PreventiveMaintenanceJobScheduleGUID)return false;
         if(first.PreventiveMaintenanceJobStartDate!=second.PreventiveMaintenanceJobStartDate)return false;
         if(first.PreventiveMaintenanceJobStatus!=second.PreventiveMaintenanceJobStatus)return false;
         return true;
      }
   }
   public class Query:CommonTableQuery<DTOBasic>
   {
     public   static InstanceTableQuery<DTOBasic,  SchemaName> GetHelper()
     {
         return new InstanceTableQuery<DTOBasic, SchemaName>();
     }
   }

}
