namespace Unique.Meta.Def
{
    /// <summary>
    /// Links a parent item to a child item, each identified by a category byte plus a key string.
    /// </summary>
    public interface IMetadataAssociation
    {
        /// <summary>
        /// see <see cref="SystemMetadataCategory"/>
        /// </summary>
        byte ParentCategory{get;set;}
        string ParentKey { get; set; }

        /// <summary>
        /// see <see cref="SystemMetadataCategory"/>
        /// </summary>
        byte ChildCategory { get; set; }
        string ChildKey { get; set; }
    }
}
