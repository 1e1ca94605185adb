using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Loading
{
    /// <summary>
    /// A spinning ring shown while a request runs; the owner shows and hides it.
    /// </summary>
    public partial class CircularProgressBar : UserControl
    {
        public CircularProgressBar()
        {
            InitializeComponent();
        }
    }
}
