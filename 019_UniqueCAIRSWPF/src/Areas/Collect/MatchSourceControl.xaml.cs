using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.Collect {

  /// <summary>
  /// Interaction logic for MatchSourceControl.xaml
  /// </summary>
  public partial class MatchSourceControl : UserControl {

    /// <summary>
    /// Only loads the XAML layout. This control has no event handlers.
    /// </summary>
    public MatchSourceControl() {
      InitializeComponent();
    }

  }

}
