/*
 * Row shape for a per-table count of records to reconnect.
 */
namespace Unique.Meta.RecordSystem
{
    public class AffectedRecord
    {
        public string TableName { get; set; }
        public int Records_To_Reconnect { get; set; }
    }
}
