/*
 * Lists the CollectSource table name and its five column names as compile-time constants.
 */
namespace Unique.DTO.Table.CollectSource
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CollectSource";

        public const string FdGUID = "GUID";

        public const string FdCollectionSourceName = "Collection_Source_Name";

        public const string FdSiteGUID = "SiteGUID";

        public const string FdSwitchGUID = "SwitchGUID";

        public const string FdDescription = "Description";
    }
}
