/*
 * Lets the user drag a column heading to resize it. A mouse-down on the sizer captures the mouse
 * and sets InResize on the bound ColumnModel's Parent. While capture holds, each mouse move sets
 * Width from the pointer's X position, kept within MinWidth and MaxWidth. Mouse-up clears the flag
 * and releases capture. The DataContext must be a ColumnModel whose Parent is set.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace Unique.CAIRS.WPF.Element.DesignGrid
{
  /// <summary>
  /// Interaction logic for ColumnHeadingControl.xaml
  /// </summary>
  public partial class ColumnHeadingControl : UserControl
  {
    public ColumnHeadingControl()
    {
      this.InitializeComponent();
    }

    private void cntSizer_MouseDown(object sender, MouseButtonEventArgs e)
    {
      if (!this.IsEnabled)
        return;

      if (this.IsMouseCaptured)
        return;

      var ctrl = this;
      if (ctrl == null)
        return;

      // The flag is set only after capture succeeds, so a refused capture starts no resize.
      var capture = CaptureMouse();

      if (!capture)
        return;

      ViewModel.Parent.InResize = true;
      e.Handled = true;
    }

    private void SetTargetWidth(double newWidth)
    {
      var ctrl = this;
      // Clamps to the control's limits, e.g. MinWidth 20 turns a dragged value of -5 into 20;
      // WPF's default MaxWidth is infinity, so there is no upper limit unless one is set.
      if (newWidth < ctrl.MinWidth)
        newWidth = ctrl.MinWidth;
      if (newWidth > ctrl.MaxWidth)
        newWidth = ctrl.MaxWidth;
      ctrl.Width = newWidth;
    }

    private ColumnModel ViewModel => (ColumnModel)DataContext;

    private void UserControl_MouseMove(object sender, MouseEventArgs e)
    {
      if (!IsMouseCaptured)
        return;

      // X is measured from the control's left edge, so the pointer position itself becomes the new
      // width, e.g. a pointer at 120 gives Width 120 before clamping.
      double delta = e.GetPosition(this).X;
      SetTargetWidth(delta);

      e.Handled = true;
    }

    private void UserControl_MouseUp(object sender, MouseButtonEventArgs e)
    {
      if (!IsMouseCaptured)
        return;

      ViewModel.Parent.InResize = false;

      ReleaseMouseCapture();

      e.Handled = true;
    }
  }
}
