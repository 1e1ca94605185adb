namespace Unique.Meta
{
    /// <summary>
    /// The values of one pending edit as kept in SystemPendingEdit.JSONData: the new and old value
    /// as shown and their stored keys (a key is empty where the field holds a plain value).
    /// </summary>
    public class PendingChangeValues
    {
        public string NewKey { get; set; }
        public string NewValue { get; set; }
        public string OldKey { get; set; }
        public string OldValue { get; set; }
    }
}
