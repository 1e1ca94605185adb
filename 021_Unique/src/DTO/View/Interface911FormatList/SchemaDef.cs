/*
 * Holds the Interface911FormatList view name and its column names as compile-time string
 * constants, so code can refer to those columns without retyping the literals. Each Fd constant's
 * value is the exact column name, underscores included; for example, FdAreaCode holds "Area_Code".
 */
namespace Unique.DTO.View.Interface911FormatList
{
    public class SchemaDef
    {

        public const string TableOrViewName = "Interface911FormatList";
        public const string FdDirectoryLineGUID = "DirectoryLineGUID";
        public const string FdNumberPlanGUID = "NumberPlanGUID";
        public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
        public const string FdAreaCode = "Area_Code";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdDirectoryBuildingName = "Directory_Building_Name";
        public const string FdBuildingName = "Building_Name";
        public const string FdFloor = "Floor";
        public const string FdRoom = "Room";
        public const string FdUserName = "User_Name";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
        public const string FdChangeType = "Change_Type";
       

    }
}
