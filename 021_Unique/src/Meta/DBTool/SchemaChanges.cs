namespace Unique.Meta.DBTool
{
    /// <summary>
    /// What a schema change does to a table, view, field or index.
    /// </summary>
    public enum SchemaChanges
    {
        NoAction = 0,
        RenameTable = 1,
        RenameField = 2,
        ChangeFieldDataTypeMaxLengths = 3,
        DeleteField = 4,
        AddNewField = 5,
        UpdateIndex = 6,
        ChangeIndex = 7,
        DeleteMe = 8,
        FieldNullabilityChange = 9,
        Table_Rename = RenameTable,
        Column_Rename = RenameField
    }
}
