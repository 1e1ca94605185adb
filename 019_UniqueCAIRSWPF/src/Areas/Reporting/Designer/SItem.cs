using Unique.Meta.Report;
using Unique.Meta.Report.ViewModel;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// One step of a stored field's source path while a report is imported: the stored source,
    /// the identity of its relationship to its parent, and the designer's source found for it.
    /// </summary>
    public class SItem
    {
        public SingleSource Source { get; set; }

        public string IdentityKey { get; set; }

        public string SchemaKey
        {
            get { return Source?.SchemaKey; }
        }

        public SourceItem FoundItem { get; set; }
    }
}
