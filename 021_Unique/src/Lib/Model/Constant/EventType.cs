/*
 * Names the EventType table and its three columns, GUID, Name and IsSystemType, as string
 * constants in the same order in Fields and Field.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class EventType
    {
        public const string TableName = @"EventType";
        public static readonly string[] Fields = new string[] { "GUID", "Name", "IsSystemType" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string Name = @"Name";
            public const string IsSystemType = @"IsSystemType";

        }
    }
}
