/*
 * Action key strings for work orders, each equal to ClassName plus BasicActions suffixes, so
 * ClassName with BasicActions.Insert gives "WorkOrderMain.INSERT".
 */
using System.Collections.Generic;

namespace Unique.CAIRS.API.Area.WorkOrder.Key
{
    public class ActionKey
    {
        public const string ClassName = "WorkOrderMain";
        public const string Insert = "WorkOrderMain.INSERT";

        /// <summary>
        /// This is Insert followed by BasicActions.Begin.
        /// </summary>
        public const string InsertBegin = "WorkOrderMain.INSERT.BEGIN";

        public const string Update = "WorkOrderMain.UPDATE";

        public const string Delete = "WorkOrderMain.DELETE";

        public const string List = "WorkOrderMain.LIST";

        public const string Select = "WorkOrderMain.SELECT";

        /// <summary>
        /// The ".FromAPI" suffix has no BasicActions constant.
        /// </summary>
        public const string InsertFromAPI = "WorkOrderMain.INSERT.FromAPI";
    }
}
