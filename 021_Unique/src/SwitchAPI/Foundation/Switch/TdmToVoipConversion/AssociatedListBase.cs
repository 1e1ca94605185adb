using System;
using System.Collections.Generic;

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
{
    /// <summary>
    /// What an association set gives one VoIP set, as it travels (as JSON) from the server, which
    /// works out the values, to the detail form and the insert step: per field group the fields
    /// whose mapped value replaces a value already on an existing set, and the fields that failed
    /// to convert with their messages.
    /// </summary>
    [Serializable]
    public abstract class AssociatedListBase
    {
        /// <summary>Field group name to the names of its fields that overwrite existing values.</summary>
        public Dictionary<string, List<string>> Fields_To_Overwrite { get; set; } = new Dictionary<string, List<string>>();

        /// <summary>Field name to the message of its failed conversion.</summary>
        public Dictionary<string, string> ERRORS { get; set; } = new Dictionary<string, string>();

        public List<string> GetOverwriteFieldsByFieldGroupName(string fieldGroupName)
        {
            List<string> fields;
            if (fieldGroupName != null && Fields_To_Overwrite != null && Fields_To_Overwrite.TryGetValue(fieldGroupName, out fields) && fields != null)
                return new List<string>(fields);
            return new List<string>();
        }

        /// <summary>
        /// The value a field ends with: the mapped value when there is one and the field is empty
        /// or marked to overwrite; otherwise the value already there.
        /// </summary>
        public string GetValue(string existingValue, string fieldName, string mappedValue, List<string> overwriteFields)
        {
            if (string.IsNullOrEmpty(mappedValue)) return existingValue;
            if (string.IsNullOrEmpty(existingValue)) return mappedValue;
            if (overwriteFields != null && overwriteFields.Contains(fieldName)) return mappedValue;
            return existingValue;
        }
    }
}
