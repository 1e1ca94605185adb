/*
 * Names a log table and its three columns as string constants, with Fields listing them in
 * declaration order. Unlike the other classes here, it has no GUID, SolrCategory or
 * search-prefixed column.
 */
namespace Unique.Lib.Model.Constant {
    public static class GlobalSearchDeltaImportLog  {
        public const string TableName = "GlobalSearchDeltaImportLog";

        public static readonly string[] Fields = new string[] {
            Field.RecordGUID
            , Field.Log_Date
            , Field.Is_Deleted_Record
        };

        public static class Field {
            public const string RecordGUID = nameof(RecordGUID);
            public const string Log_Date = nameof(Log_Date);
            public const string Is_Deleted_Record = nameof(Is_Deleted_Record);
        }
    }
}
