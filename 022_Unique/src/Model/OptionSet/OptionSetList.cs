using System.Collections.Generic;

namespace Unique.Model.OptionSet
{
    /// <summary>
    /// The choices offered to the user in place of a record, with a caption and help text.
    /// </summary>
    public class OptionSetList
    {
        public string Caption { get; set; }
        public string HelpText { get; set; }
        public List<OptionSetItem> Options { get; } = new List<OptionSetItem>();
    }
}
