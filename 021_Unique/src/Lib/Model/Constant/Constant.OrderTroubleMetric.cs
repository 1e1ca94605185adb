/*
 * Names the metric table and its seven columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrderTroubleMetric
    {
        /// <summary>
        /// The table name is the plural "OrderTroubleMetrics", while the class name is singular.
        /// </summary>
        public const string TableName = "OrderTroubleMetrics";
        /// <summary>
        /// Days, Hours and Minutes are separate columns; OrderTroubleGUID uses the same name as in
        /// OrderTroubleActivity.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "OrderTroubleGUID", "Type", "Days", "Hours", "Minutes", "UserGUID" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string OrderTroubleGUID = "OrderTroubleGUID";
			public const string Type = "Type";
			public const string Days = "Days";
			public const string Hours = "Hours";
			public const string Minutes = "Minutes";
			public const string UserGUID = "UserGUID";
		}
    }
}
