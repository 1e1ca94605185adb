using System;

namespace Unique.Framework.Connectivity.Model
{
    /// <summary>
    /// A record connectivity can be assigned to: the Assignment column that takes its key
    /// (AssignmentFieldName, e.g. "StandardDirectoryGUID" or "StandardSetGUID"), the key
    /// (RecordGuid) and the text the user picks it by (Caption).
    /// </summary>
    [Serializable]
    public class ConfiguredItemAssignment
    {
        public string Caption { get; set; }

        public string AssignmentFieldName { get; set; }

        public Guid RecordGuid { get; set; }

        public override string ToString()
        {
            return Caption ?? string.Empty;
        }
    }
}
