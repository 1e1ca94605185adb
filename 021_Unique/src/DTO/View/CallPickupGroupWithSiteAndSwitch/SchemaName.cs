/*
 * Returns CallPickupGroupWithSiteAndSwitch column names from SchemaDef. They are bare by default,
 * or prefixed with the view name and a dot when includeTableName is true. The class holds no
 * state.
 */
using System;
using System.Data.SqlTypes;


namespace Unique.DTO.View.CallPickupGroupWithSiteAndSwitch
{
    public class SchemaName
    {
        /// <summary>
        /// This literal repeats SchemaDef.TableOrViewName and must change along with it and with
        /// the DTO attributes.
        /// </summary>
        public String TableOrViewName()
        {
            return "CallPickupGroupWithSiteAndSwitch";
        }

        /// <summary>
        /// FnGUID(true) returns "CallPickupGroupWithSiteAndSwitch.GUID", and FnGUID() returns
        /// "GUID".
        /// </summary>
        public String FnGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnSwitchName(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdSwitchName;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnCallPickupName(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdCallPickupName;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        /// <summary>
        /// FnDescription(true) gives "CallPickupGroupWithSiteAndSwitch.Description". The prefix
        /// matters because BuildingTerminalFrameList has a column with the same Description name.
        /// </summary>
        public String FnDescription(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdDescription;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnSite(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdSite;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        public String FnSiteGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdSiteGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }

        /// <summary>
        /// Like every method here, the value is built fresh on each call by string concatenation,
        /// with no caching or quoting.
        /// </summary>
        public String FnSwitchGUID(Boolean includeTableName = false)
        {
            var result = SchemaDef.FdSwitchGUID;
            if (includeTableName)
                result = TableOrViewName() + "." + result;
            return result;
        }
    }
}
