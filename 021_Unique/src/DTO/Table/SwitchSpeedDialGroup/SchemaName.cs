/*
 * Returns the SwitchSpeedDialGroup table and column names through instance methods. Each Fn method
 * gives the bare column name by default and puts "SwitchSpeedDialGroup." in front when
 * includeTableName is true.
 */
namespace Unique.DTO.Table.SwitchSpeedDialGroup
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SwitchSpeedDialGroup";
        }

        /// <summary>
        /// FnGUID(true) gives "SwitchSpeedDialGroup.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string column = "GUID";
            if (includeTableName) column = "SwitchSpeedDialGroup." + column;
            return column;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string column = "SwitchGUID";
            if (includeTableName) column = "SwitchSpeedDialGroup." + column;
            return column;
        }

        /// <summary>
        /// GroupNumber is spelled the same as property and as column, with no underscore.
        /// </summary>
        public string FnGroupNumber(bool includeTableName = false)
        {
            string column = "GroupNumber";
            if (includeTableName) column = "SwitchSpeedDialGroup." + column;
            return column;
        }

        /// <summary>
        /// Unlike the properties, these columns use underscores: FnBeginRange() gives
        /// "Begin_Range", and FnEndRange(true) gives "SwitchSpeedDialGroup.End_Range".
        /// </summary>
        public string FnBeginRange(bool includeTableName = false)
        {
            string column = "Begin_Range";
            if (includeTableName) column = "SwitchSpeedDialGroup." + column;
            return column;
        }

        public string FnEndRange(bool includeTableName = false)
        {
            string column = "End_Range";
            if (includeTableName) column = "SwitchSpeedDialGroup." + column;
            return column;
        }
    }
}
