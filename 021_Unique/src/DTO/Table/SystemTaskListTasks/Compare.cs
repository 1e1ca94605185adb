// This file is generated from the table database
namespace Unique.DTO.Table.SystemTaskListTasks
{
    public class Compare
    {

        /// <summary>
        /// Walks all sixteen columns and returns false at the first difference. The eight nullable
        /// columns match when both values are null, and never when only one is. DateTime equality
        /// compares ticks only, so equal ticks with different DateTimeKind still match.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {

            if( first.GUID != second.GUID) return false;
            if( first.TaskGroupGUID != second.TaskGroupGUID) return false;
            // Strings compare ordinally and are case-sensitive. Null and "" count as different.
            if( first.TaskName != second.TaskName) return false;
            if( first.TaskNumber != second.TaskNumber) return false;
            if( first.Status != second.Status) return false;
            if( first.Priority != second.Priority) return false;
            if( first.Completed != second.Completed) return false;
            if( first.TaskURL != second.TaskURL) return false;
            if( first.TaskDescription != second.TaskDescription) return false;
            if( first.UserGuid != second.UserGuid) return false;
            if( first.AssignedTo != second.AssignedTo) return false;
            if( first.OpenDate != second.OpenDate) return false;
            if( first.CloseDate != second.CloseDate) return false;
            if( first.RevisionDate != second.RevisionDate) return false;
            if( first.DueDate != second.DueDate) return false;
            if( first.IsReported != second.IsReported) return false;
            return true;
        }
    }
}
