/*
 * Names the OrderTroubleWorkCenterAssoc table and its six columns.
 */
using System;

namespace Unique.Lib.Model.Constant
{
    public static class OrderTroubleWorkCenterAssoc
    {
        public const string TableName = "OrderTroubleWorkCenterAssoc";
        /// <summary>
        /// Refers to the order through OrderGUID, as OrderTroubleAttachment does, rather than
        /// OrderTroubleGUID. Its status column is CurrentStatus, not OrderTrouble's Current_Status.
        /// </summary>
        public static readonly String[] Fields =  {"GUID", "OrderGUID", "WorkFlowWorkCenterAssocGUID", "CurrentStatus", "AssignedUserGUID", "IncludeInWorkFlow" };

        public static class Field
        {
			public const string GUID = "GUID";
			public const string OrderGUID = "OrderGUID";
			public const string WorkFlowWorkCenterAssocGUID = "WorkFlowWorkCenterAssocGUID";
			public const string CurrentStatus = "CurrentStatus";
			public const string AssignedUserGUID = "AssignedUserGUID";
			public const string IncludeInWorkFlow = "IncludeInWorkFlow";
		}
    }
}
