/*
 * Translates dropdown option names to GUIDs and back, per field, within one named section.
 * AddDropdownLookup registers a name-to-GUID map and a GUID-to-name map for a field. Later lookups
 * for that field are passed to its FieldDictionaries, which uses TryGetValue. An unknown field and
 * an unknown value both return null, so a caller cannot tell the two cases apart.
 */
using System;
using System.Collections.Generic;

namespace Unique.Framework.StandardSets.Sync.Cisco
{
    public class CiscoDropdownLookup
    {
        public string Section;
        public CiscoDropdownLookup(string section)
        {
            Section = section;
            _FieldDictionaries = new Dictionary<string, FieldDictionaries>();
        }
        private Dictionary<string, FieldDictionaries> _FieldDictionaries { get; set; }
        /// <summary>
        /// Only the first registration for a field takes effect; later calls with the same field
        /// name are ignored.
        /// </summary>
        internal void AddDropdownLookup(string fieldName, Dictionary<string, Guid> nameToGuidDict, Dictionary<Guid, string> guidToNameDict)
        {
            if (!_FieldDictionaries.ContainsKey(fieldName))
            {
                FieldDictionaries newFieldDict = new FieldDictionaries(fieldName);
                // The dictionaries are kept by reference, so later changes the caller makes to
                // them show up in lookups.
                newFieldDict.AddDictionaries(nameToGuidDict, guidToNameDict);
                _FieldDictionaries[fieldName] = newFieldDict;
            }
        }

        internal Guid? GetGuidFromFieldName(string ddField, string stringValue)
        {
            if (_FieldDictionaries.ContainsKey(ddField))
            {
                return _FieldDictionaries[ddField].GetGuidFromName(stringValue);
            }
            return null;
        }

        internal string GetStringValueFromFieldGuid(string ddField, Guid guidValue)
        {
            if (_FieldDictionaries.ContainsKey(ddField))
            {
                return _FieldDictionaries[ddField].GetNameFromGuid(guidValue);
            }
            return null;
        }
    }
    public class FieldDictionaries
    {
        public string DropdownName;
        private Dictionary<string, Guid> _NameToGuidDict;
        private Dictionary<Guid, string> _GuidToNameDict;
        /// <summary>
        /// Both maps start null, so AddDictionaries has to run before any lookup; AddDropdownLookup
        /// calls it right after construction.
        /// </summary>
        public FieldDictionaries(string fieldName)
        {
            DropdownName = fieldName;
        }
        internal void AddDictionaries(Dictionary<string, Guid> nameToGuidDict, Dictionary<Guid, string> guidToNameDict)
        {
            _NameToGuidDict = nameToGuidDict;
            _GuidToNameDict = guidToNameDict;
        }
        internal Guid? GetGuidFromName(string stringValue)
        {
            Guid guidValue;
            if (_NameToGuidDict.TryGetValue(stringValue, out guidValue))
            {
                return guidValue;
            }
            return null;
        }
        internal string GetNameFromGuid(Guid guidValue)
        {
            string stringValue;
            if (_GuidToNameDict.TryGetValue(guidValue, out stringValue))
            {
                return stringValue;
            }
            return null;
        }
    }
}
