// Stand-in for the outside WPF Toolkit's Microsoft.Windows.Controls.DataGrid (XAML namespace
// http://schemas.microsoft.com/wpf/2008/toolkit). The toolkit's grid became the framework's own
// System.Windows.Controls.DataGrid, so this one is that grid under the toolkit's names.
using System.Windows.Markup;

[assembly: XmlnsDefinition("http://schemas.microsoft.com/wpf/2008/toolkit", "Microsoft.Windows.Controls")]

namespace Microsoft.Windows.Controls
{
    public class DataGrid : System.Windows.Controls.DataGrid
    {
    }
}
