/*
 * Holds the table name and column-name strings of the WorkOrderLogTime table as compile-time
 * constants, for code that builds queries or maps records by name. Two columns keep underscores,
 * Hours_Worked and Date_Added, which their constant names drop.
 */
namespace Unique.DTO.Table.WorkOrderLogTime
{
    using System.ComponentModel;

    using Lib.NPoco;

    using Unique.Lib.NPoco;

    using Unique.Utilities.DTO.Reflection;


    #region SchemaDefintion - Implements Schema Name/Values that can be used to drive other systems. i.e. Asynchronous Connectivity

    public class SchemaDef
    {
        public const string TableOrViewName = "WorkOrderLogTime";

        public const string FdGUID = "GUID";

        public const string FdWorkOrderGUID = "WorkOrderGUID";

        public const string FdWorkCenterGUID = "WorkCenterGUID";

        public const string FdUserGUID = "UserGUID";

        public const string FdDescription = "Description";

        public const string FdHoursWorked = "Hours_Worked";

        public const string FdDateAdded = "Date_Added";
    }

    #endregion
}
