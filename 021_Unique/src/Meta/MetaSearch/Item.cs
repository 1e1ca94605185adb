namespace Unique.Meta.MetaSearch
{
    /// <summary>
    /// One condition of a stored search, as text: Field (of Table) compared by SearchType ("=",
    /// "LIKE", ...) with Value of type DataType (a DbType name), or with CompareField of
    /// CompareTable. IsNull compares with null instead of Value.
    /// </summary>
    public class Item
    {
        public string Table { get; set; }
        public string Field { get; set; }
        public string Caption { get; set; }
        public string SearchType { get; set; }
        public bool IsNull { get; set; }
        public string Value { get; set; }
        public string DisplayValue { get; set; }
        public string DataType { get; set; }
        public string CompareTable { get; set; }
        public string CompareField { get; set; }
    }
}
