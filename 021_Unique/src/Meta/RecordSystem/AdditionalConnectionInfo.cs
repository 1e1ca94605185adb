using System;
namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// Extra plan data stored with DeleteData. ConnectionTables holds one entry per disconnected
    /// link, keyed table name plus "___" plus field name.
    /// </summary>
    public class AdditionalConnectionInfo
{   
    /// <summary>
    /// A hodge podge of information necessary for the various moving
    /// and recording processes that don't fit anywhere else.
    /// </summary>
    public System.Collections.Generic.Dictionary<string, ChildTable> ConnectionTables { get; set;  } 
    public bool HasConnectionRecords { get; set; }
    /// <summary>
    /// On restore, the earliest earlier DeleteRef of the record, whose Disconnect items give the
    /// reconnect counts.
    /// </summary>
    public Guid OriginalDeleteRefGuid { get; set; }

        public AdditionalConnectionInfo()
        {
            ConnectionTables = new System.Collections.Generic.Dictionary<string, ChildTable>();
        }
    }
}
