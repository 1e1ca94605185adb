using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Linq;
using Unique.Bindable;
using Unique.Meta.Report.ViewModel;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
    /// <summary>
    /// The display columns of the report being designed, in their order.
    /// </summary>
    public class DisplaySet : SimpleBasePropertyManager
    {
        /// <summary>The width of a new column (also what a stored field without one gets).</summary>
        public const int DefaultWidth = 120;

        public DisplaySet()
        {
            Columns = new ObservableCollection<DisplayField>();
            Columns.CollectionChanged += (sender, e) => ColumnsChanged?.Invoke(sender, e);
        }

        public ObservableCollection<DisplayField> Columns { get; private set; }

        /// <summary>Raised when a column is added, removed or moved.</summary>
        public event NotifyCollectionChangedEventHandler ColumnsChanged;

        /// <summary>Adds a column showing the field, headed by the field's caption.</summary>
        public DisplayField Add(AvailableField field)
        {
            var result = new DisplayField(field);
            Columns.Add(result);
            return result;
        }
    }
}
