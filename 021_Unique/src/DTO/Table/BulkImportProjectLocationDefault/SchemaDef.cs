/*
 * Holds the table name and six column names as compile-time constants, identical to the DTOBasic
 * attribute texts; consts are inlined into callers, so callers need a rebuild after an edit.
 */
namespace Unique.DTO.Table.BulkImportProjectLocationDefault
{
    public class SchemaDef
    {
        public const string TableOrViewName = "BulkImportProjectLocationDefault";
        public const string FdGUID = "GUID";
        public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdBuildingGUID = "BuildingGUID";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
    }
}
