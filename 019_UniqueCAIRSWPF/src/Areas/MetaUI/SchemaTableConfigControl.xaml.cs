/*
 * Code-behind for the schema table configuration view, only loading its markup.
 */
using System.Windows.Controls;

namespace Unique.CAIRS.WPF.Areas.MetaUI
{
	public partial class SchemaTableConfigControl : UserControl
	{
		public SchemaTableConfigControl()
		{
			InitializeComponent();
		}
	}
}
