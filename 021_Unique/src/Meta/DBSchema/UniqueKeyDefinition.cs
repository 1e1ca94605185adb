/*
 * A unique key definition: index fields plus an optional primary-key flag.
 */
namespace Unique.Meta.DBSchema
{
    public class UniqueKeyDefinition : IndexBaseDefinition
    {
        public bool? IsPrimaryKey { get; set; }
    }
}
