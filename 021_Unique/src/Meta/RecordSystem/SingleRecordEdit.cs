using System;
using Unique.Lib.Model.Global;
using Unique.Utilities;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// Works on one staged cell of one user.
    /// </summary>
    public static class SingleRecordEdit
    {
        /// <summary>
        /// Drops the user's staged edit of the field of the record (PendingRecordQueries.DeleteSinglePendingEdit);
        /// returns the rows removed (0 when nothing was staged).
        /// </summary>
        public static int DeleteSinglePendingEdit(PendingRecordInfo pendingInfo, Guid userGuid)
        {
            return DatabaseCalls.ExecuteSimpleQuery(PendingRecordQueries.DeleteSinglePendingEdit(pendingInfo, userGuid));
        }
    }
}
