/*
 * Offers three filter captions for choosing tables, views or both.
 */
using System.Collections.Generic;

namespace Unique.Meta.DBSchema
{
    public class SchemaFilterOption
    {
        public const string TablesOnly = "Tables Only";
        public const string ViewsOnly = "Views Only";
        public const string BothTablesAndViews = "Tables and Views";

        private static List<string> m_FilterList;
        /// <summary>
        /// Creates the list on the first call and returns that same instance afterwards, so a
        /// caller that changes the list changes it for every later caller.
        /// </summary>
        public static List<string> GetFilterList()
        {
            if (m_FilterList == null)
            {
                m_FilterList = new List<string>()
                {                
                    TablesOnly, 
                    ViewsOnly, 
                    BothTablesAndViews
                };
            }
            return m_FilterList;
        }


    }
}
