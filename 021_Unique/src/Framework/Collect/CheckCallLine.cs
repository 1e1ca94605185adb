/*
 * Pieces for matching call lines: a criterion with a search type, a raw value and an optional
 * position; a row source that pops rows and keeps a nullable pointer; and four match outcomes.
 */
namespace Unique.Framework.Collect
{
    public interface IMatchCriteria
    {
        string SearchType { get; }
        string RawValue { get; }
        int? MatchPosition { get; }
    }

    public interface IMatchDataProvider
    {
        MatchDataItemViewModel TryPopRow();
        int? Pointer { get; set; }
    }

    public enum MatchResult
    {
        Match = 0,
        NoMatch = 1,
        /// <summary>
        /// The result for when the rows seen so far cannot decide the match.
        /// </summary>
        NeedMoreData = 2,
        Error = 3,
    }
}
