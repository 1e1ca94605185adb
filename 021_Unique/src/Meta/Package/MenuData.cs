namespace Unique.Meta.Package
{
    /// <summary>
    /// The report a menu shows, as a bulk action takes it: the stored report's key and the search
    /// the user ran it with (null for all of its rows).
    /// </summary>
    public class MenuData
    {
        public string ReportKey { get; set; }
        public Unique.Utilities.Search.Group SearchGroup { get; set; }
    }
}
