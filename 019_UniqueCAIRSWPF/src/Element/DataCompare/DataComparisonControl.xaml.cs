/*
 * Gives a user control its own ControlViewModel as DataContext and passes comparison rows and load
 * errors through to it.
 */
using System;
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Element.DataCompare
{
    public partial class DataComparisonControl : UserControl
    {
        public DataComparisonControl()
        {
            InitializeComponent();
            
            this.DataContext = new ControlViewModel();
        }

        /// <summary>
        /// Throws InvalidCastException if DataContext is later replaced with a different type.
        /// </summary>
        private ControlViewModel ViewModel { get { return (ControlViewModel)this.DataContext; } }

        public void LoadComparison(ObservableCollection<ItemViewModel> p_items)
        {
            ViewModel.Data = p_items;
            // Clears any earlier error after loading rows, so the data area becomes visible and
            // the error area collapses.
            this.LoadException = null;
        }

        public Exception LoadException
        {
            get { return ViewModel.LoadException; }
            set { ViewModel.LoadException = value; }
        }
    }
}
