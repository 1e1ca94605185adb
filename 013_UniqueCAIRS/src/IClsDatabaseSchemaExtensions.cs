using Unique.CAIRS.Common.Schema;
using Unique.Utilities;

namespace Unique.CAIRS
{
    /// <summary>
    /// The table name and fields of a table schema, which Generate reads from IClsDatabaseSchema: a
    /// table class gives them as IClsDataDefinition.TableOrViewName and DataFields.
    /// </summary>
    public static class IClsDatabaseSchemaExtensions
    {
        extension(IClsDatabaseSchema schema)
        {
            public string TableName => ((IClsDataDefinition)schema).TableOrViewName;

            public DBFieldCollection DBFields => ((IClsDataDefinition)schema).DataFields;
        }
    }
}
