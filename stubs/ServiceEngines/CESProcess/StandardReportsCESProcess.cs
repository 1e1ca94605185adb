// Stand-in for the standard report service process (WindowService.StandardReports: builds the scheduled
// standard reports and distributes them).
// Why it stays: the repository holds only the schedule model; what each StandardReportType (a text label)
// builds is written nowhere, so it cannot be worked out. This class does no work.
using Unique.Utilities;

namespace Unique.Framework.StandardReports.Data
{
    /// <summary>
    /// Stand-in: the standard report distribution is not part of this build.
    /// </summary>
    public class StandardActions
    {
        /// <summary>
        /// Sets the model state's exception to say that the standard report distribution is not part of this build.
        /// </summary>
        public static void ManageCESProcess(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException("The standard report distribution is not part of this build.");
        }
    }
}
