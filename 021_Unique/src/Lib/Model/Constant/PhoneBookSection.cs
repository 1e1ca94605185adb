/*
 * Names the PhoneBookSection table and its six fields, given twice with identical text: once as
 * the ordered Fields array and once as Field constants.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PhoneBookSection
    {
        public const string TableName = "PhoneBookSection";

        public static readonly string[] Fields =
         {
                      "GUID",
                             "SiteGUID",
                             "Phone_Book_Section_Code",
                             "Phone_Book_Section_Name",
                             "Sort_Order",
                             "New_Page"   
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            public const string Phone_Book_Section_Code = "Phone_Book_Section_Code";
            public const string Phone_Book_Section_Name = "Phone_Book_Section_Name";
            /// <summary>
            /// Sort_Order and New_Page are at indices 4 and 5 of Fields. This class only names them
            /// and carries no sorting or paging logic.
            /// </summary>
            public const string Sort_Order = "Sort_Order";
            public const string New_Page = "New_Page";
        }
    }

}
