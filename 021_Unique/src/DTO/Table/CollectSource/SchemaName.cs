/*
 * Returns CollectSource column names, either bare or with the "CollectSource." prefix, depending
 * on includeTableName. The class holds no state, and every method follows the same pattern.
 */
namespace Unique.DTO.Table.CollectSource
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "CollectSource";
        }

        /// <summary>
        /// FnGUID() returns "GUID", and FnGUID(true) returns "CollectSource.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
          string fieldName = "GUID";
          if (includeTableName)
          {
            fieldName = "CollectSource." + fieldName;
          }
          return fieldName;
        }

        public string FnCollectionSourceName(bool includeTableName = false)
        {
          string fieldName = "Collection_Source_Name";
          if (includeTableName)
          {
            fieldName = "CollectSource." + fieldName;
          }
          return fieldName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
          string fieldName = "SiteGUID";
          if (includeTableName)
          {
            fieldName = "CollectSource." + fieldName;
          }
          return fieldName;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
          string fieldName = "SwitchGUID";
          if (includeTableName)
          {
            fieldName = "CollectSource." + fieldName;
          }
          return fieldName;
        }

        public string FnDescription(bool includeTableName = false)
        {
          string fieldName = "Description";
          if (includeTableName)
          {
            fieldName = "CollectSource." + fieldName;
          }
          return fieldName;
        }
    }
}
