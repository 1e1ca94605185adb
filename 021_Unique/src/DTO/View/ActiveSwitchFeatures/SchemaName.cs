/*
 * Names the two columns of the ActiveSwitchFeatures view, as constants in SchemaDef and as
 * SchemaName methods that return each name bare or prefixed with the view name and a dot.
 */
using Unique.DTO.View.ActiveSwitchFeatures;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.ActiveSwitchFeatures
{
    public class SchemaDef
    {
        public const string TableOrViewName = "ActiveSwitchFeatures";
        public const string FdGUID = "GUID";
        public const string FdFeatureName = "Feature_Name";
    }

    public class SchemaName
    {
        /// <summary>
        /// Repeats SchemaDef.TableOrViewName as a literal instead of reading it.
        /// </summary>
        public  string TableOrViewName()
        {
           return "ActiveSwitchFeatures";
        }



        public string FnGUID( bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
            if (includeTableName)
                ret = "ActiveSwitchFeatures." + SchemaDef.FdGUID;
            return ret;
        }

        /// <summary>
        /// FnFeatureName() returns "Feature_Name"; FnFeatureName(true) returns
        /// "ActiveSwitchFeatures.Feature_Name".
        /// </summary>
        public string FnFeatureName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdFeatureName;
            if (includeTableName)
                ret = "ActiveSwitchFeatures." + SchemaDef.FdFeatureName;
            return ret;
        }
    }
}
