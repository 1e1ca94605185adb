using System;

namespace Unique.Meta.DBSchema
{
    /// <summary>
    /// An action class that a view's metadata relates to, named after the schema class it works on
    /// (MetaSchemaProperties.ActionClass keeps the name).
    /// </summary>
    public class ActionClassRelationship
    {
        public ActionClassRelationship(Type schemaType)
        {
            SchemaType = schemaType;
        }

        public Type SchemaType { get; private set; }

        public string ActionClassName
        {
            get { return SchemaType.Name; }
        }

        public static implicit operator string(ActionClassRelationship relationship)
        {
            return relationship.ActionClassName;
        }
    }
}
