/*
 * Names the IntercomGroupMember table and its four columns, as an ordered array and as constants.
 */
using Unique.Lib;
namespace Unique.Lib
{
    namespace Model
    {
        namespace Constant
        {
            public static class IntercomGroupMember
            {
                /// <summary>
                /// Intercom_Address is spelled the same way in IntercomGroupMemberView and
                /// IntercomGroupsBySet, so one value matches the column in all three.
                /// </summary>
                public static readonly string[] Fields = { "GUID", "IntercomGroupGUID", "SetButtonGUID", "Intercom_Address"
                            };
                public const string TableName = "IntercomGroupMember";
                public static class Field
                {
                    public const string GUID = "GUID";
                    public const string IntercomGroupGUID = "IntercomGroupGUID";
                    public const string SetButtonGUID = "SetButtonGUID";
                    public const string Intercom_Address = "Intercom_Address";

                }
            }
        }
    }
}
