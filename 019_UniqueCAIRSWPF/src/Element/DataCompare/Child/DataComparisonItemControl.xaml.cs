/*
 * Code-behind for a user control that only loads its XAML layout and adds no behaviour of its own.
 */
using System.Windows;
using System.Windows.Controls;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Element.DataCompare.Child
{
  /// <summary>
  /// Interaction logic for DataComparisonItemControl.xaml
  /// </summary>
  public partial class DataComparisonItemControl : UserControl
  {

    public DataComparisonItemControl()
    {
      this.InitializeComponent();
    }
  }
}
