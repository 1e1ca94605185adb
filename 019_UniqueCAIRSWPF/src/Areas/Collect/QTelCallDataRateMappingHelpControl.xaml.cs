/*
 * User control that holds rate table code help entries in a bindable dependency property and fills
 * it once when the control is constructed.
 */
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using Unique.Framework.CallRecord.QTelPricing;

namespace Unique.CAIRS.WPF.Areas.Collect
{
    /// <summary>
    /// Interaction logic for QTelCallDataRateMappingHelpControl.xaml
    /// </summary>
    public partial class QTelCallDataRateMappingHelpControl : UserControl
    {
        #region DependencyProperty
        /// <summary>
        /// Registered with a null default, so the list stays null until the constructor assigns it.
        /// </summary>
        public static readonly DependencyProperty HelpListProperty =
        DependencyProperty.Register("HelpList", typeof(List<QTel5000RateTableCodeHelp>),
        typeof(QTelCallDataRateMappingHelpControl), new PropertyMetadata(null));
        #endregion

        #region Properties
        public List<QTel5000RateTableCodeHelp> HelpList
        {
            get { return (List<QTel5000RateTableCodeHelp>)GetValue(HelpListProperty); }
            set { SetValue(HelpListProperty, value); }
        }
        #endregion

        #region Constructor
        public QTelCallDataRateMappingHelpControl()
        {
            InitializeComponent();

            // Runs after InitializeComponent, so the assignment goes through the dependency
            // property and raises change notification for any bindings already set up by then.
            HelpList = QTel5000RateTableCodeHelp.BuildHelpList();
        }
        #endregion
    }
}
