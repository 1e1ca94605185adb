/*
 * A property-change callback type and the kinds of source a bulk change reads.
 */
namespace Unique.Framework.BulkChange.Model
{
    public delegate void PropertyChangedHandler(object prop);

    public enum SourceType
    {
        Excel = 0,
        TabDelimited = 1,
        CSV = 2,
        SQL = 3
    }
}
