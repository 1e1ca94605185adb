/*
 * Puts the result of a new DataLoader's LoadAsync call into the control's DataContext, and exposes
 * that DataContext cast to TreeViewModel as Model.
 */
using System.Windows;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Organization
{
  /// <summary>
  /// Interaction logic for OrganizationTreeSearch.xaml
  /// </summary>
  public partial class TreeSearchControl : UserControl
  {

    public TreeSearchControl()
    {
      InitializeComponent();
    }


    public void LoadAsync()
    {
      DataLoader loader = new DataLoader();
      DataContext = loader.LoadAsync();
    }

    public TreeViewModel Model {
      get=> (TreeViewModel)DataContext;
    }
  }
}
