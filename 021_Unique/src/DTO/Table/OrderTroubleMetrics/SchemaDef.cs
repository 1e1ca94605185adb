/*
 * Keeps the OrderTroubleMetrics table name and its seven column names as constants, which
 * DTOBasic's mapping attributes take as arguments.
 */
using System;
using System.ComponentModel.DataAnnotations;


namespace Unique.DTO.Table.OrderTroubleMetrics
{
    //reference to the table name and field DB name.
    public class SchemaDef
    {
        /// <summary>
        /// These must be const because attribute arguments must be compile-time constants.
        /// </summary>
        public const string TableOrViewName = "OrderTroubleMetrics"; public const string FdGUID = "GUID"; public const string FdOrderTroubleGUID = "OrderTroubleGUID"; public const string FdType = "Type"; public const string FdDays = "Days"; public const string FdHours = "Hours"; public const string FdMinutes = "Minutes"; public const string FdUserGUID = "UserGUID";
    }
}
