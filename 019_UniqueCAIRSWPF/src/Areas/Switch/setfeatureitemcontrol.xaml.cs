/*
 * Code-behind for one feature row in a set's feature list that forwards drop-down openings and
 * delete clicks to the bound StandardSetViewModel. SetViewModel and FeatureSet are dependency
 * properties, so a parent can bind them. The row's own DataContext supplies the feature to delete.
 */
using System.Windows;
using System.Windows.Controls;
using Unique.Framework.StandardDirectory.Model;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for SetFeatureItemControl.xaml
    /// </summary>
    public partial class SetFeatureItemControl : UserControl
    {
        public SetFeatureItemControl()
        {
            this.InitializeComponent();
        }

        public static readonly DependencyProperty SetViewModelProperty = DependencyProperty.Register("SetViewModel",
            typeof(StandardSetViewModel), typeof(SetFeatureItemControl));

        public StandardSetViewModel SetViewModel
        {
            get { return (StandardSetViewModel)GetValue(SetViewModelProperty); }
            set { SetValue(SetViewModelProperty, value); }
        }

        private void cboFeature_DropDownOpened(object sender, System.EventArgs e)
        {
            // The null-conditional call skips the notification when no set view model is bound.
            SetViewModel?.FeaturePickListOpened();
        }

        private void BtnDelete_Click(object sender, RoutedEventArgs e)
        {
            // The clicked element's DataContext must be a FeatureDataModel, because a direct cast
            // of any other type throws before DeleteFeature is reached.
            FeatureDataModel feature = (FeatureDataModel)((FrameworkElement)sender).DataContext;
            SetViewModel.DeleteFeature(feature);
        }
        
        public static readonly DependencyProperty FeatureSetProperty = DependencyProperty.Register(nameof(FeatureSet),
            typeof(FeatureSetDataModel), typeof(SetFeatureItemControl));

        public FeatureSetDataModel FeatureSet
        {
            get { return (FeatureSetDataModel)GetValue(FeatureSetProperty); }
            set { SetValue(FeatureSetProperty, value); }
        }
    }
}
