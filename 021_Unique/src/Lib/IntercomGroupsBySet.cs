/*
 * Names the IntercomGroupsBySet source and its four columns, as the ordered Fields array and as
 * Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class IntercomGroupsBySet
            {
                /// <summary>
                /// This list uses Intercom_Name, the column name from IntercomGroup, where
                /// IntercomGroupMemberView uses Group_Name.
                /// </summary>
                public static readonly string[] Fields = { "GUID", "Button_Number", "Intercom_Name", "Intercom_Address"
                            };
                public const string TableName = "IntercomGroupsBySet";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string Button_Number = "Button_Number";
                    public const string Intercom_Name = "Intercom_Name";
                    public const string Intercom_Address = "Intercom_Address";

                }
            }
        }
    }
}
