/*
 * Bundles the state a delete or restore needs later. RecordMoveDetails serializes it to JSON and
 * stores it in the DeleteRef's DeleteData field.
 */
using System.Collections.Generic;
using Unique.Meta.DBSchema;

namespace Unique.Meta.RecordSystem
{
    public class DeleteData
    {
        /// <summary>
        /// Maps each table name to its primary lookup field; the starting record type maps to GUID.
        /// </summary>
        public Dictionary<string, string> PrimaryKeyFields { get; set; }

        public Dictionary<string, List<ChildTable>> ChildTableInfo { get; set; }

        public RecordDeleteInformation RecordInfo { get; set; }

        public Dictionary<string, RootDefinition> TableSchema { get; set; }

        /// <summary>
        /// Names of tables whose schema lists fields needed by sync.
        /// </summary>
        public HashSet<string> SyncTablesInDelete { get; set; }

        public AdditionalConnectionInfo AdditionalConnectionInfo { get; set; }

        /// <summary>
        /// Keeps the given references as they are, without checks.
        /// </summary>
        public DeleteData(Dictionary<string, string> primaryKeys,
                                    RecordDeleteInformation recordInfo,
                                    Dictionary<string, RootDefinition> tableSchema,
                                    HashSet<string> syncRecords,
                                    AdditionalConnectionInfo connectionInfo)
        {
            PrimaryKeyFields = primaryKeys;
            RecordInfo = recordInfo;
            TableSchema = tableSchema;
            SyncTablesInDelete = syncRecords;
            AdditionalConnectionInfo = connectionInfo;
        }
    }
}
