/*
 * Search view-model contract: a settable SearchText, plus PropertyChanged notification for
 * changes.
 */
using System.ComponentModel;

namespace Unique.CAIRS.WPF.Element.Search
{
    public interface IViewModel : INotifyPropertyChanged
    {
        string SearchText { get; set; }
    }
}
