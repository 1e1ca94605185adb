namespace Unique.Meta.DBSchema
{
    /// <summary>
    /// Describes a view. Only the query text is held here.
    /// </summary>
    public class ViewDefinition 
    {
        /// <summary>
        /// This is the SQL style Query that we want.
        /// </summary>
        public string QueryDefinition { get; set; }
    }
}
