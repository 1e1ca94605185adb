/*
 * Carries one custom command's request and reply: command key, target record, action, dialog data
 * in ResultSet, and the resulting status and message.
 */
using Unique.Meta.Package.Data;

namespace Unique.Meta.Custom
{
    public class CommandArgs
    {
        public string MetadataKey { get; set; }
        public string RecordGuid { get; set; }
        public string ActionKey { get; set; }
        public MetaSet ResultSet { get; set; }
        public CommandStatus Status { get; set; }
        public string Message { get; set; }
    }
}
