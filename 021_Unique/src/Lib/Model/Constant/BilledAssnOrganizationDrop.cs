/*
 * Names the BilledAssnOrganizationDrop table and its three columns, GUID, Organization and
 * BilledAssignmentGUID, as single constants in Field and, in that order, as the Fields array.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssnOrganizationDrop
    {
        public const string TableName = "BilledAssnOrganizationDrop";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Organization = "Organization";
            public const string BilledAssignmentGUID = "BilledAssignmentGUID";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.Organization,
            Field.BilledAssignmentGUID,
        };
    }
}
