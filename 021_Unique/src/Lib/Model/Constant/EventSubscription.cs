/*
 * Names the EventSubscription table and its four columns, GUID, UserGUID, EventTypeGUID and
 * IsSubscribed, as string constants listed in the same order in Fields and Field.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class EventSubscription
    {
        public const string TableName = @"EventSubscription";
        public static readonly string[] Fields = new string[] { "GUID", "UserGUID", "EventTypeGUID", "IsSubscribed" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string UserGUID = @"UserGUID";
            public const string EventTypeGUID = @"EventTypeGUID";
            public const string IsSubscribed = @"IsSubscribed";

        }
    }
}
