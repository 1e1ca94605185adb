/*
 * Names the OrderTroubleActivity table and its eight columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrderTroubleActivity
    {
        public const string TableName = "OrderTroubleActivity";
        /// <summary>
        /// Each row has an OrderTroubleGUID column plus StartTime and StartStatus, and EndTime and
        /// EndStatus pairs; OrderTroubleMetric uses the same OrderTroubleGUID name.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "OrderTroubleGUID", "TimeFrame", "StartTime", "StartStatus", "EndTime", "EndStatus", "UserGUID" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string OrderTroubleGUID = "OrderTroubleGUID";
			public const string TimeFrame = "TimeFrame";
			public const string StartTime = "StartTime";
			public const string StartStatus = "StartStatus";
			public const string EndTime = "EndTime";
			public const string EndStatus = "EndStatus";
			public const string UserGUID = "UserGUID";
		}
    }
}
