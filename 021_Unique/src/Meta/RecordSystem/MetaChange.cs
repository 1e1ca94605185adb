using System;
using Unique.Meta.Custom;

namespace Unique.Meta
{
    /// <summary>
    /// One field change of a record as the record library takes it: the record (RecordType and
    /// RecordGUID, or RecordKey "Type-encodedId"), the root record it is saved under, the field,
    /// and its new and old values, each as shown (Value) and as stored (RawValue). The undo
    /// queries read it straight from SystemDataChangeDetail by these names.
    /// </summary>
    public class MetaChange
    {
        public Guid? RecordGUID { get; set; }
        public Guid? RootGUID { get; set; }
        public string RecordKey { get; set; }
        public string RecordType { get; set; }
        public string MetadataKey { get; set; }
        public Guid UserGUID { get; set; }
        public bool IsNew { get; set; }
        public string FieldName { get; set; }
        public string NewValue { get; set; }
        public string OldValue { get; set; }
        public string NewRawValue { get; set; }
        public string OldRawValue { get; set; }

        /// <summary>
        /// A change of the record recordGuid of tableName, saved under the record itself; the field
        /// and values are filled per column by UpdateNewMetaChange or UpdateMetaChange.
        /// </summary>
        public static MetaChange CreateBasicMetaChange(string tableName, string metadataKey, Guid recordGuid, Guid userGuid, bool isNew)
        {
            return new MetaChange()
            {
                RecordType = tableName,
                MetadataKey = metadataKey,
                RecordGUID = recordGuid,
                RootGUID = recordGuid,
                UserGUID = userGuid,
                IsNew = isNew
            };
        }

        /// <summary>
        /// The request that saves every pending change under one record.
        /// </summary>
        public static MetaChange CreateSaveRequest(string recordGuid, string tableName)
        {
            Guid guid = Guid.Parse(recordGuid);
            return new MetaChange()
            {
                RecordType = tableName,
                RecordGUID = guid,
                RootGUID = guid
            };
        }

        /// <summary>
        /// Points the change at the column colName of a new record; a new record has no old value.
        /// </summary>
        public void UpdateNewMetaChange(string newValue, string newKey, string colName)
        {
            FieldName = colName;
            NewValue = newValue;
            NewRawValue = newKey;
            OldValue = null;
            OldRawValue = null;
        }

        /// <summary>
        /// Points the change at the column colName of an existing record.
        /// </summary>
        public void UpdateMetaChange(ChangeDetailInfo changeDetailInfo, string colName)
        {
            FieldName = colName;
            NewValue = changeDetailInfo.NewValue;
            NewRawValue = changeDetailInfo.NewKey;
            OldValue = changeDetailInfo.OldValue;
            OldRawValue = changeDetailInfo.OldKey;
        }
    }
}
