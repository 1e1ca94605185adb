using Unique.Utilities;

namespace Unique.Meta.Report
{
    /// <summary>
    /// Display fields combined into one column: a field with a CombineOption is joined to the
    /// display field before it, the option being the text put between the two values (as the
    /// collect patterns join fields: existing + option + value).
    /// </summary>
    public static class CombineOptionList
    {
        /// <summary>
        /// Throws when a combination cannot be built: the first display field has nothing before
        /// it to join, and an aggregated value cannot be joined as text.
        /// </summary>
        public static void TestCombineOptions(Report report)
        {
            var fields = report?.DisplayFieldList;
            if (fields == null) return;
            for (int i = 0; i < fields.Count; i++)
            {
                var fld = fields[i];
                if (string.IsNullOrEmpty(fld.CombineOption)) continue;
                if (i == 0)
                {
                    throw new UniqueException("The first display field, " + fld + ", has a combine option but no field before it to combine with.  Please remove the combine option or move the field.");
                }
                if (!string.IsNullOrEmpty(fld.AggregateOption) || !string.IsNullOrEmpty(fields[i - 1].AggregateOption))
                {
                    throw new UniqueException("Aggregate fields cannot be combined.  Please remove the combine option or the aggregate option of the field, " + fld + ".");
                }
            }
        }
    }
}
