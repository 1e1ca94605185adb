/*
 * Holds the vw_UK_SubscriberMain_User_Name name and its one column, User_Name, as an array and a
 * Field constant.
 */
namespace Unique.Lib.Model.Constant
{
    public static class vw_UK_SubscriberMain_User_Name
    {
        public const string TableName = "vw_UK_SubscriberMain_User_Name";

        public static readonly string[] Fields = new string[] { "User_Name" };

        public static class Field
        {
            public const string User_Name = "User_Name";
        }
    }
}
