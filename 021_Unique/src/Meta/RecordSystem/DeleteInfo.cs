/*
 * Result of a delete scan: its reference GUID, per-table counts keyed true for disconnects and
 * false for deletes, and any missing permissions.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Unique.Meta.RecordSystem
{
    public class DeleteInfo
    {
        public Guid DeleteRefGuid { get; set; }
        public Dictionary<string, Dictionary<bool, int>> AffectedRecords { get; set; }
        public bool UserHasPermission { get; set; }
        public HashSet<string> MissingPermissions { get; set; }

        public DeleteInfo(Guid refGuid, Dictionary<string, Dictionary<bool, int>> records, HashSet<string> missingPerms)
        {
            DeleteRefGuid = refGuid;
            AffectedRecords = records;
            MissingPermissions = missingPerms;
            // Set once here, so later additions to MissingPermissions don't change it unless the
            // caller recomputes it.
            UserHasPermission = !MissingPermissions.Any();
        }
    }
}
