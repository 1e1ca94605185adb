namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// Row of FindUneededDeleteRefItems: per table, how many of its disconnect items are not
    /// needed because the same record is deleted under the plan anyway.
    /// </summary>
    public class DeleteRefItemsToRemove
    {
        public string TableName { get; set; }
        public int TableCountToRemove { get; set; }
    }
}
