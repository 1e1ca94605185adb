/*
 * Code-behind for a feature action control that only loads its XAML; the markup holds any other
 * behavior.
 */
using Unique.Framework.StandardDirectory.Model;


using System.Windows;
using System.Windows.Controls;

using System.Diagnostics;

using Unique.CAIRS.WPF.Util;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for StandardFeatureActionControl.xaml
    /// </summary>
    public partial class StandardFeatureActionControl : UserControl
    {
        public StandardFeatureActionControl()
        {
            InitializeComponent();
        }
    }

  
}
