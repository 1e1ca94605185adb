/*
 * Code-behind for a user control whose content and bindings all come from its markup; the
 * constructor only loads that markup.
 */
using System.Windows;
using System.Windows.Controls;
using Unique.Utilities.Menu;

namespace Unique.CAIRS.WPF.Areas.Menu
{
    /// <summary>
    /// Interaction logic for MenuSettingsControl.xaml
    /// </summary>
    public partial class MenuSettingsControl : UserControl
    {
        public MenuSettingsControl()
        {
            InitializeComponent();
        }
    }
}
