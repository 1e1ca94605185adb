/*
 * Names the DuplicateCall table and its five columns, with Fields listing the Field constants in
 * declaration order.
 */
namespace Unique.Lib.Model
{
    namespace Constant
    {
        public static class DuplicateCall
        {
            public const string TableName = "DuplicateCall";

            public static readonly string[] Fields = {
                  Field.topGUID
                , Field.currentGUID
                , Field.BillProcessed
                , Field.projectGUID
                , Field.shouldDelete
            };

            public static class Field
            {
                /// <summary>
                /// These identifiers and values are camel case, so an exact comparison against
                /// TopGUID or GUID would not match; this table has no plain GUID column.
                /// </summary>
                public const string topGUID = "topGUID";
                public const string currentGUID = "currentGUID";
                public const string BillProcessed = "BillProcessed";
                public const string projectGUID = "projectGUID";
                public const string shouldDelete = "shouldDelete";
            }
        }
    }
}
