/*
 * Extends the root schema definition with four flags for create, read, update and delete.
 */
using Unique.Meta.DBSchema;

namespace Unique.Meta.DBSchema
{
    public class ClientSchema : RootDefinition
    {
        public bool AllowCreate { get; set; }

        public bool AllowRead { get; set; }
        
        public bool AllowUpdate { get; set; }

        public bool AllowDelete { get; set; }
    
    }
}
