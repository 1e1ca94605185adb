/*
 * Names the PhoneBookSearchFrequentListingTag table and its three fields, GUID,
 * PhoneBookListingGUID and Title, both as an ordered array and as single constants in Field
 * holding the same text.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PhoneBookSearchFrequentListingTag
    {
        public const string TableName = "PhoneBookSearchFrequentListingTag";

        public static readonly string[] Fields =
         {
                      "GUID",
                             "PhoneBookListingGUID",
                             "Title"   
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PhoneBookListingGUID = "PhoneBookListingGUID";
            public const string Title = "Title";
        }
    }

}
