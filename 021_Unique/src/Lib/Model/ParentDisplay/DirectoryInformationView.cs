using Unique.Lib.NPoco;
using Unique.Lib.Helper;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class DirectoryInformationView : Display.DirectoryInformationView
	{
		/// <summary>
		/// Explicit parameterless constructor, unaffected by constructors declared elsewhere.
		/// </summary>
		public DirectoryInformationView()
		{
		}
	}
}
