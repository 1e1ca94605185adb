/*
 * Code-behind for the feature list of a set. It has no logic of its own and exposes two bindable
 * dependency properties, the StandardSetViewModel and a visibility for a section of its XAML.
 */
using System.Windows;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for SetFeatureListControl.xaml
    /// </summary>
    public partial class SetFeatureListControl : UserControl
    {
        public SetFeatureListControl()
        {
            this.InitializeComponent();
        }

        /// <summary>
        /// The property is registered without metadata, so it stays null until a parent supplies
        /// the view model.
        /// </summary>
        public static readonly DependencyProperty SetViewModelProperty = DependencyProperty.Register("SetViewModel",
            typeof(StandardSetViewModel), typeof(SetFeatureListControl));

        public StandardSetViewModel SetViewModel
        {
            get { return (StandardSetViewModel)GetValue(SetViewModelProperty); }
            set { SetValue(SetViewModelProperty, value); }
        }

        /// <summary>
        /// The default is Visible, so the section shows unless a parent sets or binds another
        /// value.
        /// </summary>
        public static readonly DependencyProperty SectionVisibilityProperty = DependencyProperty.Register("SectionVisibility",
            typeof(Visibility), typeof(SetFeatureListControl), new PropertyMetadata(Visibility.Visible));

        public Visibility SectionVisibility
        {
            get { return (Visibility)GetValue(SectionVisibilityProperty); }
            set { SetValue(SectionVisibilityProperty, value); }
        }
    }
}
