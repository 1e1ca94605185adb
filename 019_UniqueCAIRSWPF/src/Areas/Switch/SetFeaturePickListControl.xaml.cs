using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// The feature pick list of a standard set: every feature its switch offers (the view model's
    /// FeaturePickList). When the list is shown and the set is loaded, the view model is asked for
    /// the switch's pick list (FeaturePickListOpened, loaded once per switch and shared).
    /// </summary>
    public partial class SetFeaturePickListControl : UserControl
    {
        public static readonly DependencyProperty ViewModelProperty =
                DependencyProperty.Register("ViewModel", typeof(StandardSetViewModel), typeof(SetFeaturePickListControl),
                                            new PropertyMetadata(null, OnViewModelChanged));

        public SetFeaturePickListControl()
        {
            InitializeComponent();
            IsVisibleChanged += (s, e) => RequestPickList();
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public StandardSetViewModel ViewModel
        {
            get { return (StandardSetViewModel)GetValue(ViewModelProperty); }
            set { SetValue(ViewModelProperty, value); }
        }

        private static void OnViewModelChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            ((SetFeaturePickListControl)d).RequestPickList();
        }

        /// <summary>
        /// Asks the view model for its switch's pick list once the list is visible; while no set is
        /// loaded yet (GetSetDTO throws) it waits for the next change.
        /// </summary>
        private void RequestPickList()
        {
            var viewModel = ViewModel;
            if (viewModel == null || viewModel.FeaturePickList != null || !IsVisible) return;
            try
            {
                viewModel.FeaturePickListOpened();
            }
            catch (System.ApplicationException)
            {
                // no primary set record loaded yet
            }
        }
    }
}
