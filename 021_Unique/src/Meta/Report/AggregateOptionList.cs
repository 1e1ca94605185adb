using System;
using System.Collections.Generic;
using System.Linq;
using Unique.Utilities;

namespace Unique.Meta.Report
{
    /// <summary>
    /// The aggregates a report field can take, by the text a report stores (DisplayField and
    /// SortField AggregateOption): the names of SQLAggregateFunction, with or without spaces
    /// ("Count Distinct"). An empty text is no aggregate (All rows).
    /// </summary>
    public static class AggregateOptionList
    {
        /// <summary>The texts offered, "" (none) first.</summary>
        public static List<string> GetOptionList()
        {
            var result = new List<string> { string.Empty };
            foreach (Unique.CAIRS.WPF.SQLAggregateFunction f in Enum.GetValues(typeof(Unique.CAIRS.WPF.SQLAggregateFunction)))
            {
                if (f == Unique.CAIRS.WPF.SQLAggregateFunction.All) continue;
                result.Add(f.ToString());
            }
            return result;
        }

        public static Unique.CAIRS.WPF.SQLAggregateFunction FromText(string text)
        {
            if (string.IsNullOrWhiteSpace(text)) return Unique.CAIRS.WPF.SQLAggregateFunction.All;
            var name = new string(text.Where(c => !char.IsWhiteSpace(c)).ToArray());
            Unique.CAIRS.WPF.SQLAggregateFunction result;
            if (Enum.TryParse(name, true, out result) && Enum.IsDefined(typeof(Unique.CAIRS.WPF.SQLAggregateFunction), result))
            {
                return result;
            }
            throw new UniqueException("Unknown aggregate option, " + text + ".");
        }
    }
}

// The designer (019 CustomReportViewModel) compares AggregateOptionList results with
// SQLAggregateFunction.All/Count/CountDistinct beside "using Unique.Utilities", whose VB
// SQLAggregateFunction (GROUPBY, SUM, COUNT ...) has none of these names and, being VB, cannot take
// a Count beside its COUNT. The report's own enum stands in the designer's enclosing namespace,
// which C# searches before the using directives.
namespace Unique.CAIRS.WPF
{
    /// <summary>
    /// The aggregate of a report field: All is none (every row as it is).
    /// </summary>
    public enum SQLAggregateFunction
    {
        All,
        Count,
        CountDistinct,
        Sum,
        Avg,
        Min,
        Max
    }
}
