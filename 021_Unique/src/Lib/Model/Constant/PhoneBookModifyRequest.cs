/*
 * Holds the name strings for PhoneBookModifyRequest: a table name, the nine field names in a fixed
 * order, and a nested Field class with one constant per field, so callers can refer to a field
 * without retyping its text.
 */
using System.Web;
using Unique.Lib.Model;

namespace Unique.Lib.Model.Constant
{
    public static class PhoneBookModifyRequest
    {
        public const string TableName = "PhoneBookModifyRequest";

        /// <summary>
        /// The order matches the Field constants below, with GUID at index 0 and Job_Description at
        /// index 8. Nothing links the two lists, so a field added to one must be added to the other
        /// by hand.
        /// </summary>
        public static readonly string[] Fields =
         {
                      "GUID",
                             "SetMainGUID",
                             "OrganizationGUID",
                             "Primary_Number",
                             "Directory_Number",
                             "SiteGUID",
                             "BuildingGUID",
                             "Room",
                             "Job_Description"   
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string SetMainGUID = "SetMainGUID";
            public const string OrganizationGUID = "OrganizationGUID";
            public const string Primary_Number = "Primary_Number";
            public const string Directory_Number = "Directory_Number";
            public const string SiteGUID = "SiteGUID";
            public const string BuildingGUID = "BuildingGUID";
            public const string Room = "Room";
            public const string Job_Description = "Job_Description";
        }
    }

}
