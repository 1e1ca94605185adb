using System.Collections.Generic;

namespace Unique.Meta.DBSchema
{
    /// <summary>
    /// The custom part of a schema's metadata, stored as SystemMetadataMain.JSONCustom: the fields
    /// added to the schema by the customer.
    /// </summary>
    public class CustomSchemaItem
    {
        public List<FieldDefinition> FieldList { get; set; } = new List<FieldDefinition>();
    }
}
