/*
 * Names the ListAllDeviceNumbers source and its seven columns, as the ordered Fields array and as
 * Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class ListAllDeviceNumber
            {
                public static readonly string[] Fields = { "GUID", "Directory_Number", "Phone_Type", "Button_Number", "Building_Name", "Floor", "Room"
                            };
                /// <summary>
                /// The value is plural, "ListAllDeviceNumbers", unlike the class name
                /// ListAllDeviceNumber. Code must take the name from this constant, not derive it
                /// from the class.
                /// </summary>
                public const string TableName = "ListAllDeviceNumbers";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string Directory_Number = "Directory_Number";
                    public const string Phone_Type = "Phone_Type";
                    public const string Button_Number = "Button_Number";
                    public const string Building_Name = "Building_Name";
                    public const string Floor = "Floor";
                    public const string Room = "Room";

                }
            }
        }
    }
}
