/*
 * Lets the user drag a row heading to resize it vertically. A mouse-down on the sizer sets
 * InResize on the bound RowModel's Parent and captures the mouse. Each mouse move under capture
 * sets Height from the pointer's Y position, kept within MinHeight and MaxHeight. Mouse-up clears
 * the flag and releases capture. The DataContext must be a RowModel whose Parent is set.
 */
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;

namespace Unique.CAIRS.WPF.Element.DesignGrid
{
  /// <summary>
  /// Interaction logic for RowHeadingControl.xaml
  /// </summary>
  public partial class RowHeadingControl : UserControl
  {
    public RowHeadingControl()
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

      ViewModel.Parent.InResize = true;

      var capture = CaptureMouse();

      if (!capture)
        return;

      e.Handled = true;
    }

    private void SetTargetHeight(double newHeight)
    {
      var ctrl = this;
      // For example, with MinHeight 10 and MaxHeight 200, a drag to 250 sets Height 200.
      if (newHeight < ctrl.MinHeight)
        newHeight = ctrl.MinHeight;
      if (newHeight > ctrl.MaxHeight)
        newHeight = ctrl.MaxHeight;
      ctrl.Height = newHeight;
    }

    private RowModel ViewModel => (RowModel)DataContext;

    private void UserControl_MouseMove(object sender, MouseEventArgs e)
    {
      if (!IsMouseCaptured)
        return;

      // Y is measured from the control's top edge, so a pointer 40 below the top gives Height 40
      // before clamping.
      double delta = e.GetPosition(this).Y;
      SetTargetHeight(delta);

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
