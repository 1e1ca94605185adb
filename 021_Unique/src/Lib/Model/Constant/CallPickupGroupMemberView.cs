/*
 * Names the six columns of CallPickUpGroupMemberView, kept in the same order in Fields and in the
 * Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CallPickUpGroupMemberView
    {
        public const string TableName = "CallPickUpGroupMemberView";
        public readonly static string[] Fields = new string[] {
             "GUID", "CallPickupGroupGUID", "Directory_Number", "Button_Number", "Group_Name", "CPU_Options"
        };
        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// CallPickupGroupGUID uses a lowercase u, whereas CallPickUpGroupMember spells the
            /// same kind of reference CallPickUpGroupGUID. An ordinal string comparison treats the
            /// two names as different.
            /// </summary>
            public const string CallPickupGroupGUID = "CallPickupGroupGUID";
            public const string Directory_Number = "Directory_Number";
            public const string Button_Number = "Button_Number";
            public const string Group_Name = "Group_Name";
            public const string CPU_Options = "CPU_Options";
        }
    }
}
