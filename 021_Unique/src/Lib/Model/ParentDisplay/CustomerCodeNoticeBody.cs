using Unique.Lib.NPoco;
using Unique.Lib.Helper;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CustomerCodeNoticeBody : Display.CustomerCodeNoticeBody
	{
		/// <summary>
		/// Explicit no-argument constructor, unaffected by other partial declarations.
		/// </summary>
		public CustomerCodeNoticeBody()
		{
		}
	}
}
