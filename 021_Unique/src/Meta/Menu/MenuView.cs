using System.Collections.Generic;
using Unique.Meta.MetaSearch;

namespace Unique.Meta.Menu
{
    /// <summary>
    /// One view of a menu: the list it shows (SchemaKey, DisplayKey), the action that loads it,
    /// the security limits it applies and its default search.
    /// </summary>
    public class MenuView
    {
        public string ViewName { get; set; }
        public string DisplayKey { get; set; }
        public string ActionKey { get; set; }
        public string SchemaKey { get; set; }
        public List<SecurityMenuLimitAssociation> SecurityLimitList { get; set; }
        public Group SearchGroup { get; set; }
    }
}
