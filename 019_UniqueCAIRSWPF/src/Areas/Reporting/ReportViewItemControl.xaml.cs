/*
 * Turns a click on a report item's view button into a report action on the bound report menu view
 * model. The handler builds ReportActionArgs for Action.GenerateView without a report config,
 * attaches the clicked item, and passes them to the view model set through the ViewModel
 * dependency property.
 */
using System.Windows;
using Unique.CAIRS.WPF.Areas.Menu;
using System.Windows.Controls;
using Unique.Meta.Report;

namespace Unique.CAIRS.WPF.Areas.Reporting
{
  /// <summary>
  /// Interaction logic for ReportViewItemControl.xaml
  /// </summary>
  public partial class ReportViewItemControl : UserControl
  {
    public ReportViewItemControl()
    {
      InitializeComponent();
    }
        /// <summary>
        /// Returns the shared NavSettingsViewModel instance, not a per-control copy.
        /// </summary>
        public NavSettingsViewModel Settings
        {
            get { return NavSettingsViewModel.Instance; }
        }
    
        /// <summary>
    /// To make datacontext available for binding
    /// </summary>
    public static readonly DependencyProperty ViewModelProperty =
    DependencyProperty.Register(
        "ViewModel",
        typeof(ReportMenuViewModel),
        typeof(ReportViewItemControl),
        new PropertyMetadata()
    );


    public ReportMenuViewModel ViewModel
    {
      get { return (ReportMenuViewModel)GetValue(ViewModelProperty); }
      set
      {
        SetValue(ViewModelProperty, value);
      }
    }

    /// <summary>
    /// ViewModel must be set before the click, because the handler calls it without a null check.
    /// </summary>
    private void btnView_Click(object sender, RoutedEventArgs e)
    {

      // The null is cast to FullReportConfig so the matching constructor overload is chosen.
      var args = new ReportActionArgs(Action.GenerateView, (FullReportConfig)null);
      args.View =  GetBoundViewItem(sender);
      ViewModel.OnReportActionClicked(args);
    }

    private ReportItemViewModel GetBoundViewItem(object sender)
    {
      if (sender == null)
        return null;

      var vSender = sender as ReportItemViewModel;
      if (vSender != null)
        return vSender;

      // Any other sender must be a FrameworkElement whose DataContext is a ReportItemViewModel;
      // otherwise the casts throw InvalidCastException.
      var vCustomerViewModel = (ReportItemViewModel)((FrameworkElement)sender).DataContext;
      return vCustomerViewModel;
    }
  }
}
