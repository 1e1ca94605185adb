using Unique.Meta.DBSchema;

namespace Unique.Meta.RecordSystem
{
    /// <summary>
    /// A child link built from a custom relationship that has a constraint name.
    /// </summary>
    public class ChildTable : BaseTable
    {
        /// <summary>
        /// Holds Child Table Info
        /// Currently just used for CustomRelationshipTypes that are easy to Delete without problems.
        /// </summary>
        public string ConstraintName { get; set; }     
    }
}
