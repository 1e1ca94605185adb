/*
 * Keeps separate row, column and cell viewers lined up by driving them from two scrollbars. It
 * passes the control's size to the view model and turns left clicks on the cell grid into
 * selection calls. While the view model reports InResize, the scrollbar offsets are still
 * recorded, but the viewers are not moved.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace Unique.CAIRS.WPF.Element.DesignGrid
{
    /// <summary>
    /// Interaction logic for DesignGrid.xaml
    /// </summary>

    public partial class DesignGrid: UserControl
    {
        /// <summary>
        /// Registered as a dependency property, so the view model can be supplied by binding. Most
        /// handlers do nothing until it is set.
        /// </summary>
        public static readonly DependencyProperty ViewModelProperty = DependencyProperty.Register("ViewModel", typeof(IMainModel), typeof(DesignGrid));

        public IMainModel ViewModel
        {
            get { return (IMainModel)GetValue(ViewModelProperty); }
            set { SetValue(ViewModelProperty, value); }
        }

        private double? m_columnOffset = null;
        private double? m_rowOffset = null;

        public DesignGrid()
        {
            InitializeComponent();

            RowScrollbar.SmallChange = 23;
            // Paging always moves ten times the arrow step on both axes.
            RowScrollbar.LargeChange = RowScrollbar.SmallChange * 10;

            ColumnScrollbar.SmallChange = 120;
            ColumnScrollbar.LargeChange = ColumnScrollbar.SmallChange * 10;
        }

        private void ColumnScrollbar_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            if (ViewModel == null)
                return;

            var val = ColumnScrollbar.Value;
            // The offset is recorded before the InResize check, so it still changes during a
            // resize even though the viewers are left where they are.
            m_columnOffset = val;

            if (ViewModel.InResize)
                return;

            // Scrolling the column viewer and the cell viewer together keeps the headers aligned
            // with the cells horizontally.
            ColumnViewer.ScrollToHorizontalOffset(val);
            CellViewer.ScrollToHorizontalOffset(val);
        }

        private void RowScrollbar_ValueChanged(object sender, RoutedPropertyChangedEventArgs<double> e)
        {
            // Truncated to an integer, so a value of 45.7 scrolls to 45. Unlike the column
            // handler, the offset is stored before the null check on the view model.
            var val = (int)(RowScrollbar.Value);
            m_rowOffset = val;

            if (ViewModel == null)
                return;

            if (ViewModel.InResize)
                return;

            RowViewer.ScrollToVerticalOffset(val);
            CellViewer.ScrollToVerticalOffset(val);
        }
        
        private void CntMain_SizeChanged(object sender, SizeChangedEventArgs e)
        {
            if (ViewModel == null)
                return;

            // Sends the new size of the main container to the view model each time the control is
            // resized.
            ViewModel.ViewHeight = e.NewSize.Height;
            ViewModel.ViewWidth = e.NewSize.Width;
        }

        private void CellGrid_MouseLeftButtonDown(object sender, System.Windows.Input.MouseButtonEventArgs e)
        {
            var cell = ViewModel.GetCell(e.GetPosition(CellGrid), true);
            // Shift is checked first, so a click with both Shift and Control held goes down the
            // Shift path. A click that finds no cell does nothing.
            if (cell != null && Keyboard.Modifiers.HasFlag(System.Windows.Input.ModifierKeys.Shift))
            {
                ViewModel.SetSelectedArea(cell, true);
            }
            else if (cell != null && Keyboard.Modifiers.HasFlag(System.Windows.Input.ModifierKeys.Control))
            {
                ViewModel.SetSelectedArea(cell, false, true);
            }
            else if (cell != null)
            {
                ViewModel.SetSelectedArea(cell);
            }
        }
    }
}
