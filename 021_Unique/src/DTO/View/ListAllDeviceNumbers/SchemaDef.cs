/*
 * Gives const names for the ListAllDeviceNumbers view and its seven columns, matching the strings
 * in SchemaName.cs; for example, FdPhoneType holds "Phone_Type".
 */
namespace Unique.DTO.View.ListAllDeviceNumbers
{
    public class SchemaDef
    {

        public const string TableOrViewName = "ListAllDeviceNumbers";
        public const string FdGUID = "GUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdPhoneType = "Phone_Type";
        public const string FdButtonNumber = "Button_Number";
        public const string FdBuildingName = "Building_Name";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
       

    }
}
