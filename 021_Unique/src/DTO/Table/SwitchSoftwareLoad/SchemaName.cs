/*
 * Returns the SwitchSoftwareLoad table and column names through instance methods; each Fn method
 * puts "SwitchSoftwareLoad." in front only when includeTableName is true.
 */
namespace Unique.DTO.Table.SwitchSoftwareLoad
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SwitchSoftwareLoad";
        }

        public string FnGUID(bool includeTableName = false)
        {
            string column = "GUID";
            if (includeTableName) column = "SwitchSoftwareLoad." + column;
            return column;
        }

        /// <summary>
        /// FnSwitchType() gives "Switch_Type", the column behind the SwitchType property, and
        /// FnSwitchType(true) gives "SwitchSoftwareLoad.Switch_Type".
        /// </summary>
        public string FnSwitchType(bool includeTableName = false)
        {
            string column = "Switch_Type";
            if (includeTableName) column = "SwitchSoftwareLoad." + column;
            return column;
        }

        public string FnSoftwareLoad(bool includeTableName = false)
        {
            string column = "Software_Load";
            if (includeTableName) column = "SwitchSoftwareLoad." + column;
            return column;
        }
    }
}
