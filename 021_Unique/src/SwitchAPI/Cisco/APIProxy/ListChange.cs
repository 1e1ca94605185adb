namespace Unique.SwitchAPI.Cisco.APIProxy
{
    // The AXL change queue (listChange), with the members the Cisco sync reads: asked with no start
    // change id the switch reports only where its queue stands (queueInfo); asked from a start change id
    // it also lists each object added ("a"), updated ("u") or removed ("r") since then.

    /// <summary>
    /// Where the switch's change queue stands: its id, the first and last change it still holds, and
    /// the id the next read starts from.
    /// </summary>
    [System.Serializable()]
    public class ListChangeQueue
    {
        public string queueId { get; set; }
        public string firstChangeId { get; set; }
        public string lastChangeId { get; set; }
        public string nextStartChangeId { get; set; }
    }

    /// <summary>
    /// One change of the queue: the object's type ("Phone", "Gateway", ...), its uuid and the action.
    /// </summary>
    [System.Serializable()]
    public class ListChangeChange
    {
        public string type { get; set; }
        public string uuid { get; set; }
        public string action { get; set; }
    }

    public partial class ListChangeRes
    {
        public ListChangeQueue queueInfo { get; set; }
        public ListChangeChange[] changes { get; set; }
    }
}
