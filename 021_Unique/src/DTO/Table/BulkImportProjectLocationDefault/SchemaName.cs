/*
 * Returns the table name and each of the six column names of BulkImportProjectLocationDefault,
 * optionally qualified with the table name and a dot. The class holds no state and builds a new
 * string on each call.
 */
namespace Unique.DTO.Table.BulkImportProjectLocationDefault
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BulkImportProjectLocationDefault";
        }

        /// <summary>
        /// The default call gives "GUID", and FnGUID(true) gives
        /// "BulkImportProjectLocationDefault.GUID". The prefix comes from TableOrViewName, so it
        /// follows any change there.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var name = "GUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnBulkImportProjectGUID(bool includeTableName = false)
        {
            var name = "BulkImportProjectGUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnSiteGUID(bool includeTableName = false)
        {
            var name = "SiteGUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnBuildingGUID(bool includeTableName = false)
        {
            var name = "BuildingGUID";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        /// <summary>
        /// No quoting is added even to short generic names: FnFloor() returns "Floor", and
        /// FnRoom(true) returns "BulkImportProjectLocationDefault.Room".
        /// </summary>
        public string FnFloor(bool includeTableName = false)
        {
            var name = "Floor";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
        public string FnRoom(bool includeTableName = false)
        {
            var name = "Room";
            if (includeTableName)
            {
                name = TableOrViewName() + "." + name;
            }

            return name;
        }
    }
}
