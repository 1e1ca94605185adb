/*
 * Holds the vw_UK_SubscriberMain_Alt_Sub_Number name and its one column, Alt_Sub_Number, as an
 * array and a Field constant.
 */
namespace Unique.Lib.Model.Constant
{
    public static class vw_UK_SubscriberMain_Alt_Sub_Number
    {
        public const string TableName = "vw_UK_SubscriberMain_Alt_Sub_Number";

        public static readonly string[] Fields = new string[] { "Alt_Sub_Number" };

        public static class Field
        {
            public const string Alt_Sub_Number = "Alt_Sub_Number";
        }
    }
}
