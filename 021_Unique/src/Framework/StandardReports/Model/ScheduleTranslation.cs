using Unique.DTO.Table.StandardReportSchedule;

namespace Unique.Framework.StandardReports.Model
{
    /// <summary>
    /// Binds the shared schedule translation to the standard report schedule DTO.
    /// </summary>
    public class ScheduleTranslation : Unique.Framework.Scheduling.Model.ScheduleTranslation<DTOBasic>
    {
    }
}
