/*
 * Records a bulk conversion run in the database. Constructing a ConversionLog immediately saves a
 * new session row for the project. LogItem then adds one item row per converted transferer under
 * that session's GUID. UpdateSessionDurationAndCount reloads the session and stores its totals.
 */
namespace Unique.Framework.TdmToVoip
{
    using Lib.Model.Display;
    using SwitchAPI.Foundation.Switch.TdmToVoipConversion;
    using static SwitchAPI.Foundation.Switch.TdmToVoipConversion.Helpers;
    using System;
    using System.Collections.Generic;
    using System.Diagnostics;
    using System.Linq;
    using System.Text;
    /// <summary>
    /// The ConversionLog object records each bulk conversion session and the result of every item
    /// processed during that session
    /// </summary>
    public class ConversionLog
    {
        Guid _projectGuid { get; set; }
        Guid _SessionGuid { get; set; }
        public Guid GetSessionGuid => _SessionGuid;

        // Constructors
        public ConversionLog(Guid projGuid)
        {
            _projectGuid = projGuid;
            BuildNewSession();
        }

        private void BuildNewSession()
        {
            _SessionGuid = Guid.NewGuid();
            var session = new TDMToVoipProjectLogSession()
            {
                GUID = _SessionGuid,
                Session_Date = DateTime.Now,
                ProjectGuid = _projectGuid
            };
            session.Save();
        }

        /// <summary>
        /// Copies the transferer's numbers and option flags into a log row. Conversion_Time is the
        /// timer's elapsed whole seconds, truncated by integer division, and the notes hold every
        /// error and warning as text.
        /// </summary>
        internal void LogItem(TdmToVoipBase transferer, ConversionProcessingState conversionState, Stopwatch timer)
        {
            var logEntry = new TDMToVoipProjectLogItem();
            logEntry.GUID = Guid.NewGuid();
            logEntry.SessionGuid = _SessionGuid;
            logEntry.Conversion_Status = conversionState.ToString();
            logEntry.Old_Number = transferer.TdmData.OriginalPrimaryNumber;
            logEntry.New_Number = transferer.VoipData.NewVoipNumber;
            logEntry.Convert_To_Existing_VoIP_Number= transferer.UpdateExistingSet;
            logEntry.Copy_Facilities = transferer.UpdateAssignmentRecord;
            logEntry.Copy_Accounting = transferer.CopyAccountingInfo;
            logEntry.Move_Equipment = transferer.MoveEquipmentInfo;
            logEntry.Conversion_Time = timer.ElapsedMilliseconds/1000;
            logEntry.Conversion_Notes = GetErrorMessages(transferer.ErrorsAndWarnings);
            logEntry.Save();
        }

        /// <summary>
        /// Reloads the session saved by the constructor, found by its GUID, and saves the duration
        /// and item count onto it.
        /// </summary>
        public void UpdateSessionDurationAndCount(double duration, int itemCount)
        {
            var session = TDMToVoipProjectLogSession.FirstOrDefault("WHERE GUID = @0", _SessionGuid);
            session.Session_Duration_in_Seconds = duration;
            session.Affected_Items_Count = itemCount;
            session.Save();
        }

        /// <summary>
        /// Writes one line per entry, prefixed "ERROR: " or "WARNING: " with an extra space before
        /// the message; an empty list gives an empty string.
        /// </summary>
        private string GetErrorMessages(List<ProjectError> errorsAndWarnings)
        {
            var sb = new StringBuilder();
            for(int i=0; i < errorsAndWarnings.Count();i++)
            {
                var projectError = errorsAndWarnings[i];
                var errOrWarning = "ERROR: ";
                if (projectError.WarningOnly)
                    errOrWarning = "WARNING: ";
                sb.AppendLine(errOrWarning+" "+ projectError.ErrorMsg);
            }
            return sb.ToString();
        }
    }
}
