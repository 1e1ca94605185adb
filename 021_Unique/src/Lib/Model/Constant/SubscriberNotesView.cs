/*
 * Gives the SubscriberNotesView table name and its eleven column names as string constants, both
 * as the ordered Fields array and as matching Field constants.
 */
namespace Unique.Lib.Model.Constant
{
    public static class SubscriberNotesView
    {
        public const string TableName = "SubscriberNotesView";

        /// <summary>
        /// Eleven names: GUID and the two name parts at 0 to 2, five Note_ columns at indexes 3 to
        /// 7, then Site, SiteGUID and Disabled at 8 to 10.
        /// </summary>
        public static readonly string[] Fields =
        {
            "GUID",
            "First_Name",
            "Last_Name",
            "Note_Text",
            "Note_Subject",
            "Note_Category",
            "Note_Created_By",
            "Note_Creation_Date",
            "Site",
            "SiteGUID",
            "Disabled",
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string First_Name = "First_Name";
            public const string Last_Name = "Last_Name";
            public const string Note_Text = "Note_Text";
            public const string Note_Subject = "Note_Subject";
            public const string Note_Category = "Note_Category";
            public const string Note_Created_By = "Note_Created_By";
            public const string Note_Creation_Date = "Note_Creation_Date";
            public const string Site = "Site";
            public const string SiteGUID = "SiteGUID";
            public const string Disabled = "Disabled";
        }
    }
}
