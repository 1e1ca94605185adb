namespace Unique.Meta.Report
{
    /// <summary>
    /// The names a generated report gives its columns: the source's schema key and the field's
    /// name joined by "___" (e.g. "CollectRawRecord___GUID"), so that a caller can find the column
    /// of a field in the result (the record system's report queries name the record's GUID column
    /// RecordType + "___GUID" the same way).
    /// </summary>
    public static class FieldBuilder
    {
        public const string AliasSeparator = "___";

        public static string Alias(string tableName, string fieldName)
        {
            return tableName + AliasSeparator + fieldName;
        }
    }
}
