/*
 * Declares a user control whose code-behind only loads its XAML layout when constructed.
 */
namespace Unique.CAIRS.WPF.Areas.Facilities.Connectivity
{
    using System.Windows.Controls;

    /// <summary>
    /// Interaction logic for NetworkLayoutElementControl.xaml
    /// </summary>
    public partial class NetworkLayoutElementControl : UserControl
    {
        public NetworkLayoutElementControl()
        {
            this.InitializeComponent();
        }
    }
}
