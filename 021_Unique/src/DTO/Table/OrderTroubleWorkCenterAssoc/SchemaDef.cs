/*
 * Holds the OrderTroubleWorkCenterAssoc table name and its six column names as constants used by
 * DTOBasic's mapping attributes.
 */
using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.OrderTroubleWorkCenterAssoc
{
    //reference to the table name and field DB name.
    public class SchemaDef
    {
        /// <summary>
        /// These must be const because attribute arguments must be compile-time constants.
        /// </summary>
        public const string TableOrViewName = "OrderTroubleWorkCenterAssoc"; public const string FdGUID = "GUID"; public const string FdOrderGUID = "OrderGUID"; public const string FdWorkFlowWorkCenterAssocGUID = "WorkFlowWorkCenterAssocGUID"; public const string FdCurrentStatus = "CurrentStatus"; public const string FdAssignedUserGUID = "AssignedUserGUID"; public const string FdIncludeInWorkFlow = "IncludeInWorkFlow";
    }
}
