/*
 * Code-behind for a user control whose ViewModel property is a typed view of its DataContext, with
 * no separate backing field.
 */
using System.ComponentModel;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for SetButtonControl.xaml
    /// </summary>
    public partial class SetButtonControl : UserControl
    {
        public SetButtonControl()
        {
            this.InitializeComponent();
        }

        /// <summary>
        /// Hidden stops the designer from serializing this property, because it only mirrors
        /// DataContext.
        /// </summary>
        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public StandardSetViewModel ViewModel
        {
            get { return (StandardSetViewModel)DataContext; }
            set { DataContext = value; }
        }
    }
}
