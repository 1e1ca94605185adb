/*
 * Names the BilledAssnSubscriberDrop table and its three columns, GUID, Full_Name and
 * BilledAssignmentGUID, as single constants in Field and, in that order, as the Fields array.
 */
namespace Unique.Lib.Model.Constant
{
    public static class BilledAssnSubscriberDrop
    {
        public const string TableName = "BilledAssnSubscriberDrop";

        public static class Field
        {
            public const string GUID = "GUID";
            public const string Full_Name = "Full_Name";
            public const string BilledAssignmentGUID = "BilledAssignmentGUID";
        }

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.Full_Name,
            Field.BilledAssignmentGUID,
        };
    }
}
