/*
 * Names the IntercomGroupMemberView source and its six columns, listed in Fields in column order
 * and repeated as Field constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class IntercomGroupMemberView
            {
                /// <summary>
                /// Where IntercomGroupMember has SetButtonGUID, this list has Directory_Number,
                /// Button_Number and Group_Name. GUID, IntercomGroupGUID and Intercom_Address keep
                /// the same names as in IntercomGroupMember.
                /// </summary>
                public static readonly string[] Fields = { "GUID", "IntercomGroupGUID", "Directory_Number", "Button_Number", "Group_Name", "Intercom_Address"
                            };
                public const string TableName = "IntercomGroupMemberView";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string IntercomGroupGUID = "IntercomGroupGUID";
                    public const string Directory_Number = "Directory_Number";
                    public const string Button_Number = "Button_Number";
                    public const string Group_Name = "Group_Name";
                    public const string Intercom_Address = "Intercom_Address";

                }
            }
        }
    }
}
