using Unique.CoreBase.ActionBase;
using Unique.Meta.Def;
using Unique.Utilities;

namespace Unique.Meta.Action
{
    /// <summary>
    /// The metadata of one action class (category Action): its group name and the action keys of
    /// its basic actions, which profiles grant (ProfileActionAssoc).
    /// </summary>
    public class ActionMetadata : BaseMetaData
    {
        public ActionMetadata() : base(1, SystemMetadataCategory.Action)
        {
        }

        public string ListKey { get; set; }
        public string SelectKey { get; set; }
        public string InsertKey { get; set; }
        public string DeleteKey { get; set; }
        public string UpdateKey { get; set; }

        /// <summary>Bulk action keys: IActionBasic gives none, so they stay empty (readers skip empty keys).</summary>
        public string UpdateBulkKey { get; set; }
        public string DeleteBulkKey { get; set; }
        public string InsertBulkKey { get; set; }

        /// <summary>
        /// The metadata of the action class with this group name, or null when the class has no
        /// basic actions (basicAction is null).
        /// </summary>
        public static ActionMetadata LoadActionMetaItem(string actionGroupName, IActionBasic basicAction)
        {
            if (basicAction == null) return null;

            return new ActionMetadata
            {
                Key = actionGroupName,
                Caption = StringManip.FormatVariableNameForDisplay(actionGroupName),
                ListKey = basicAction.ListKey,
                SelectKey = basicAction.SelectKey,
                InsertKey = basicAction.InsertKey,
                DeleteKey = basicAction.DeleteKey,
                UpdateKey = basicAction.UpdateKey
            };
        }
    }
}
