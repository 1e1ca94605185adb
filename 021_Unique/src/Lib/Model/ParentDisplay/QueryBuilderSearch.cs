/*
 * Registers the Display query-builder search as a display model with no members.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay
{
	[ExplicitColumns]
	[DisplayModel]
	public class QueryBuilderSearch : Display.QueryBuilderSearch
	{
	}
}
