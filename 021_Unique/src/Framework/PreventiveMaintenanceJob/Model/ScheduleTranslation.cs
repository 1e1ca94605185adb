/*
 * Binds the generic scheduling ScheduleTranslation to the preventive maintenance schedule DTOBasic
 * and adds no members.
 */
using Unique.DTO.Table.PreventiveMaintenanceJobSchedule;
using Unique.Framework.Scheduling.Model;

namespace Unique.Framework.PreventiveMaintenanceJob.Model
{
    public class ScheduleTranslation : Unique.Framework.Scheduling.Model.ScheduleTranslation<DTOBasic>
    {
    }
}
