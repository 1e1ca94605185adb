/*
 * Names the Interface911FormatList source and its 13 columns, held as the ordered Fields array and
 * as Field constants. It has no GUID column of its own. DirectoryLineGUID comes first, followed by
 * the number plan keys, the location columns, the user name parts and Change_Type.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class Interface911FormatList
            {
                /// <summary>
                /// Building_Name and Directory_Building_Name are separate columns. User_Name is
                /// also separate from the split First_Name and Last_Name. Pick the constant that
                /// matches the column you want.
                /// </summary>
                public static readonly string[] Fields = { "DirectoryLineGUID", "NumberPlanGUID", "NumberPlanListingGUID", "Area_Code", "Directory_Number", "Directory_Building_Name", "Building_Name", "Floor", "Room", "User_Name", "First_Name", "Last_Name", "Change_Type"
                            };
                public const string TableName = "Interface911FormatList";
                public static class Field
                {
                    public const string DirectoryLineGUID = "DirectoryLineGUID";
                    public const string NumberPlanGUID = "NumberPlanGUID";
                    public const string NumberPlanListingGUID = "NumberPlanListingGUID";
                    public const string Area_Code = "Area_Code";
                    public const string Directory_Number = "Directory_Number";
                    public const string Directory_Building_Name = "Directory_Building_Name";
                    public const string Building_Name = "Building_Name";
                    public const string Floor = "Floor";
                    public const string Room = "Room";
                    public const string User_Name = "User_Name";
                    public const string First_Name = "First_Name";
                    public const string Last_Name = "Last_Name";
                    public const string Change_Type = "Change_Type";

                }
            }
        }
    }
}
