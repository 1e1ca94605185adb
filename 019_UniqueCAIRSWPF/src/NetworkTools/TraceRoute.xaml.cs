/*
 * WPF user control code-behind that shares one Dispatcher across all its instances.
 */
using System.Windows.Threading;
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.NetworkTools
{
	/// <summary>
	/// Interaction logic for TraceRoute.xaml
	/// </summary>
	public partial class TraceRoute : UserControl
	{
		/// <summary>
		/// Set once at type initialization, from whichever thread triggers it.
		/// </summary>
		static Dispatcher _currentDispatcher = Dispatcher.CurrentDispatcher;

		public TraceRoute()
		{
		   InitializeComponent();
		}

		public static Dispatcher CurrentDispatcher
		{
			get { return _currentDispatcher; }
		}
	}
}
