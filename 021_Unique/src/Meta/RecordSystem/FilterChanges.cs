using System.Collections.Generic;

namespace Unique.Meta
{
    /// <summary>
    /// What saving pending changes did: NewChanges are the changes staged, UndoCells the changes
    /// refused (the user lacks the table's UPDATE right), whose cells the editor puts back, and
    /// Changes the pending changes read back from storage (for a bulk edit, all of its changes).
    /// </summary>
    public class FilterChanges
    {
        public FilterChanges()
        {
            NewChanges = new List<MetaChange>();
            UndoCells = new List<MetaChange>();
            Changes = new List<MetaChange>();
        }

        public List<MetaChange> NewChanges { get; set; }
        public List<MetaChange> UndoCells { get; set; }
        public List<MetaChange> Changes { get; set; }
    }
}
