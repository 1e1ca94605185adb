/*
 * Action key strings for the SQL command window, each made of the ClassName prefix plus a dotted
 * action suffix.
 */
namespace Unique.CAIRS.API.Area.SQLQuery.Key
{
    public class ActionKey
    {
        public const string ClassName = "SQLCommandWindow";
        public const string Select = "SQLCommandWindow.SELECT";


        public const string RunApiSelectQuery = "SQLCommandWindow.SELECT.API.RunQuery";

    }
}
