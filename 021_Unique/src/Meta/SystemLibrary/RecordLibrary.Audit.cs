using System.Collections.Generic;
using System.Linq;
using Unique.Framework.Security.Model;
using SystemDataChangeDetail = Unique.DTO.Table.SystemDataChangeDetail;

namespace Unique.Meta.SystemLibrary
{
    public static partial class RecordLibrary
    {
        /// <summary>
        /// Records, as a SuccessAudit entry of the service log (action schemaKey + action), that
        /// the user changed a field of a schemaKey record: its caption (else name), the value
        /// before and the value after (SaveBase's history of a saved edit).
        /// </summary>
        public static void LogSuccessAuditWithDetails(UserPrivileges userPrivs, string schemaKey, string action, SystemDataChangeDetail.DTOBasic detail)
        {
            LogSuccessAuditWithDetails(userPrivs, schemaKey, action, new List<SystemDataChangeDetail.DTOBasic> { detail });
        }

        /// <summary>
        /// One SuccessAudit entry naming each changed field of a schemaKey record with its value
        /// before and after.
        /// </summary>
        public static void LogSuccessAuditWithDetails(UserPrivileges userPrivs, string schemaKey, string action, List<SystemDataChangeDetail.DTOBasic> details)
        {
            string changes = string.Join(", ", details.Select(d =>
                (string.IsNullOrEmpty(d.Caption) ? d.FieldName : d.Caption) + " from '" + d.OriginalValueBeforeUpdate + "' to '" + d.Value + "'"));
            Unique.Framework.Logging.StandardActions.LogServiceMessage(
                userPrivs.UserName + " changed a " + schemaKey + " record: " + changes + ".",
                schemaKey + action, System.Diagnostics.EventLogEntryType.SuccessAudit);
        }
    }
}
