/*
 * Holds the name WorkOrderFieldPosition and five field names, as the Fields array and as Field
 * constants in matching order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class WorkOrderFieldPosition
    {
        public const string TableName = "WorkOrderFieldPosition";
        public static readonly string[] Fields = new[] { "GUID", "OrderGUID", "OrderWorkCenterGUID", "OrderFieldGUID", "FieldPosition" };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string OrderGUID = "OrderGUID";
            public const string OrderWorkCenterGUID = "OrderWorkCenterGUID";
            /// <summary>
            /// Named OrderFieldGUID here, whereas WorkOrderDataField has FieldGUID.
            /// </summary>
            public const string OrderFieldGUID = "OrderFieldGUID";
            public const string FieldPosition = "FieldPosition";
        }
    }
}
