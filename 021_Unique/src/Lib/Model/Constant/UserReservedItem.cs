/*
 * Declares string constants for the UserReservedItems name: a Fields array of seven names in
 * declaration order, and a nested Field class whose constants each equal their own identifier.
 */
using System;


namespace Unique.Lib.Model.Constant
{
    public static class UserReservedItem
    {
        public const string TableName = "UserReservedItems";

        public static readonly string[] Fields =
        {
            Field.GUID,
            Field.AssignmentGUID,
            Field.TableName,
            Field.ButtonNumber,
            Field.ItemGUID,
            Field.UserGUID,
            Field.DateTime
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string AssignmentGUID = "AssignmentGUID";
            /// <summary>
            /// Field.TableName is the text "TableName", not the outer TableName value
            /// "UserReservedItems"; the Fields initializer uses this inner one.
            /// </summary>
            public const string TableName = "TableName";
            public const string ButtonNumber = "ButtonNumber";
            public const string ItemGUID = "ItemGUID";
            public const string UserGUID = "UserGUID";
            public const string DateTime = "DateTime";
        }
    }
}
