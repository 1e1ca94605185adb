/*
 * Names the GlobalSearchAS5300 table and its ten columns. Fields fixes their order, and the nested
 * Field class gives each as a constant of equal value, in the same order. The search columns carry
 * a PrimarySearchField_ or SecondarySearchField_ prefix, and only
 * PrimarySearchField_User_Directory_Number has the primary prefix.
 */
namespace Unique.Lib.Model.Constant
{
    public static class GlobalSearchAS5300
    {
        public const string TableName = "GlobalSearchAS5300";

        public static readonly string[] Fields = new string[] {
            "GUID",
            "SolrCategory",
            "SwitchGUID",
            "SecondarySearchField_Switch_Name",
            "PrimarySearchField_User_Directory_Number",
            "SecondarySearchField_First_Name",
            "SecondarySearchField_Last_Name",
            "SecondarySearchField_EMail_Address",
            "SecondarySearchField_Domain",
            "SecondarySearchField_Type"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SolrCategory = "SolrCategory";
            public const string SwitchGUID = "SwitchGUID";
            public const string SecondarySearchField_Switch_Name = "SecondarySearchField_Switch_Name";
            public const string PrimarySearchField_User_Directory_Number = "PrimarySearchField_User_Directory_Number";
            public const string SecondarySearchField_First_Name = "SecondarySearchField_First_Name";
            public const string SecondarySearchField_Last_Name = "SecondarySearchField_Last_Name";
            /// <summary>
            /// The value spells EMail with a capital M, unlike Subscriber_Email_Address in the task
            /// classes, so take it from this constant rather than retyping it.
            /// </summary>
            public const string SecondarySearchField_EMail_Address = "SecondarySearchField_EMail_Address";
            public const string SecondarySearchField_Domain = "SecondarySearchField_Domain";
            public const string SecondarySearchField_Type = "SecondarySearchField_Type";
        }
    }
}
