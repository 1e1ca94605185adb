using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.Collect {

  /// <summary>
  /// Interaction logic for MatchRawHeaderControl.xaml
  /// </summary>
  public partial class MatchRawHeaderControl : UserControl {

    /// <summary>
    /// Only loads the XAML layout. This control has no event handlers.
    /// </summary>
    public MatchRawHeaderControl() {
      InitializeComponent();
    }

  }

}
