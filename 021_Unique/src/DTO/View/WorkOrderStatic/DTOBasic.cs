/*
 * Names the columns of the WorkOrderStatic view in two forms and holds no row type of its own.
 * SchemaDef keeps each name as a compile-time constant, which C# accepts inside attribute
 * arguments. SchemaName returns the same names from instance methods, bare by default or prefixed
 * with the view name and a dot. The SchemaName strings are written out again instead of reading
 * SchemaDef, so renaming a column means editing both classes.
 */
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.WorkOrderStatic
{
    /// <summary>
    /// Each constant is the exact column spelling, with underscores where the view uses them, such
    /// as Order_Number, and none where it does not, such as SiteGUID and UserGUID.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "WorkOrderStatic";
        public const string FdGUID = "GUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdOrderNumber = "Order_Number";
        public const string FdCreatedByUserGUID = "Created_By_User_GUID";
        public const string FdOpenDate = "Open_Date";
        public const string FdCloseDate = "Close_Date";
        public const string FdCurrentStatus = "Current_Status";
        public const string FdCurrentTimeFrame = "Current_Time_Frame";
        public const string FdUserGUID = "UserGUID";
        public const string FdLastActivityDate = "Last_Activity_Date";
        public const string FdHoldDate = "Hold_Date";
    }


    public class SchemaName
    {
        public string TableOrViewName() => "WorkOrderStatic";
        /// <summary>
        /// Example: FnGUID() gives "GUID" and FnGUID(true) gives "WorkOrderStatic.GUID"; the
        /// qualified form tells apart same-named columns when several sources are joined in one SQL
        /// statement.
        /// </summary>
        public string FnGUID(bool includeTableName = false) =>
            includeTableName ? "WorkOrderStatic.GUID" : "GUID";
        public string FnSiteGUID(bool includeTableName = false) =>
            includeTableName ? "WorkOrderStatic.SiteGUID" : "SiteGUID";
        public string FnOrderNumber(bool includeTableName = false) =>
            includeTableName ? "WorkOrderStatic.Order_Number" : "Order_Number";
        public string FnCreatedByUserGUID(bool includeTableName = false) =>
            includeTableName ? "WorkOrderStatic.Created_By_User_GUID" : "Created_By_User_GUID";
        public string FnOpenDate(bool includeTableName = false) =>
            includeTableName ? "WorkOrderStatic.Open_Date" : "Open_Date";
        public string FnCloseDate(bool includeTableName = false) =>
            includeTableName ? "WorkOrderStatic.Close_Date" : "Close_Date";
        public string FnCurrentStatus(bool includeTableName = false) =>
            includeTableName ? "WorkOrderStatic.Current_Status" : "Current_Status";
        public string FnCurrentTimeFrame(bool includeTableName = false) =>
            includeTableName ? "WorkOrderStatic.Current_Time_Frame" : "Current_Time_Frame";
        public string FnUserGUID(bool includeTableName = false) =>
            includeTableName ? "WorkOrderStatic.UserGUID" : "UserGUID";
        public string FnLastActivityDate(bool includeTableName = false) =>
            includeTableName ? "WorkOrderStatic.Last_Activity_Date" : "Last_Activity_Date";
        public string FnHoldDate(bool includeTableName = false) =>
            includeTableName ? "WorkOrderStatic.Hold_Date" : "Hold_Date";
    }


}
