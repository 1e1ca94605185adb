using Unique.Lib.NPoco;
using Unique.Lib.Helper;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public partial class CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear : Display.CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear
	{
		/// <summary>
		/// Explicit parameterless constructor, unaffected by constructors other partial parts may
		/// declare.
		/// </summary>
		public CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear()
		{
		}
	}
}
