using System.Collections.Generic;
namespace Unique.Meta.RecordSystem
{

    /// <summary>
    /// Per-table counts of records to delete and to disconnect, keyed by table name, plus each
    /// parent type's child links.
    /// </summary>
    public class RecordDeleteInformation
    {
        public Dictionary<string, int> DeleteRecords { get; set; }
        public Dictionary<string, int> DisconnectRecords { get; set; }

        /// <summary>
        /// In the case of an unexpected break in communication during a restore process,
        /// it's necessary to store the list of the children by parent during the restore
        /// to have info on everything that needed deleting
        /// </summary>
        public Dictionary<string, List<ChildTable>> ChildrenByParent { get; set; }

        public RecordDeleteInformation(Dictionary<string, int> deleteRecords,
                                                Dictionary<string, int> disconnectRecords,
                                                Dictionary<string, List<ChildTable>> childrenByParent)
        {
            DeleteRecords = deleteRecords;
            DisconnectRecords = disconnectRecords;
            ChildrenByParent = childrenByParent;
        }
    }
}
