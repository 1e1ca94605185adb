/*
 * Names the PhoneBookSwitchDirectoryDifference table and its seven fields, both as an ordered
 * array and as Field constants with the same strings.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PhoneBookSwitchDirectoryDifference
    {
        public const string TableName = "PhoneBookSwitchDirectoryDifference";

        public static readonly string[] Fields =
         {
                      "GUID",
                             "SiteGUID",
                             "Site",
                             "Telephone_Number",
                             "Field_Name",
                             "Phone_Book_Field_Value",
                             "Switch_Directory_Field_Value"   
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SiteGUID = "SiteGUID";
            /// <summary>
            /// Site is a separate field from SiteGUID. Likewise, Phone_Book_Field_Value and
            /// Switch_Directory_Field_Value are two separate fields that sit beside one Field_Name,
            /// and neither is derived from the other here.
            /// </summary>
            public const string Site = "Site";
            public const string Telephone_Number = "Telephone_Number";
            public const string Field_Name = "Field_Name";
            public const string Phone_Book_Field_Value = "Phone_Book_Field_Value";
            public const string Switch_Directory_Field_Value = "Switch_Directory_Field_Value";
        }
    }

}
