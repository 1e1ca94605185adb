using System;
using System.Collections.Generic;
using Unique.Bindable;
using Unique.Sync.Lookup;
using Unique.Sync.Record;

namespace Unique.Sync.GenericClasses
{
    /// <summary>
    /// Compares one part of a CAIRS record with the switch's record: LoadComparisonDictionary writes
    /// one entry a field into MatchDictionary, true where the two sides hold the same value.
    /// </summary>
    public abstract class SyncComparisonBase
    {
        protected SyncComparisonBase(CairsCiscoRecordSyncPackage recordPackage, CiscoSyncLookup lookup)
        {
            RecordPackage = recordPackage;
            LookupCache = lookup;
        }

        public CairsCiscoRecordSyncPackage RecordPackage { get; }
        public CiscoSyncLookup LookupCache { get; }

        /// <summary>
        /// Field name to whether the CAIRS and the switch values match.
        /// </summary>
        public Dictionary<string, bool> MatchDictionary { get; } = new Dictionary<string, bool>();

        internal abstract void LoadComparisonDictionary();

        /// <summary>
        /// Text values match when equal; no text (null) and empty text are the same.
        /// </summary>
        protected bool ValuesMatch(string cairsValue, string switchValue)
        {
            return string.Equals(cairsValue ?? string.Empty, switchValue ?? string.Empty, StringComparison.Ordinal);
        }

        protected bool ValuesMatch(string cairsValue, SimpleField<string> switchValue)
        {
            return ValuesMatch(cairsValue, switchValue?.Value);
        }

        /// <summary>
        /// Values that may be missing match when both are missing or both are the same value.
        /// </summary>
        protected bool ValuesMatch(Guid? cairsValue, Guid? switchValue)
        {
            return Nullable.Equals(cairsValue, switchValue);
        }

        protected bool ValuesMatch(byte? cairsValue, byte? switchValue)
        {
            return Nullable.Equals(cairsValue, switchValue);
        }

        protected bool ValuesMatch(bool? cairsValue, bool? switchValue)
        {
            return Nullable.Equals(cairsValue, switchValue);
        }
    }
}
