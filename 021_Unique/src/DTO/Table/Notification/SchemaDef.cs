/*
 * Holds the Notification table name and its column names as string constants, so query-building
 * code can refer to columns by constant instead of repeating literals.
 */
namespace Unique.DTO.Table.Notification
{
    public class SchemaDef
    {
        #region definition
        /// <summary>
        /// Const values are compiled into each caller, so a changed name needs those callers
        /// rebuilt; here every column constant equals its own name without the Fd prefix.
        /// </summary>
        public const string TableOrViewName = "Notification";
        public const string FdGUID = "GUID";
        public const string FdNotificationId = "NotificationId";
        public const string FdTitle = "Title";
        public const string FdMessage = "Message";
        public const string FdUserGUID = "UserGUID";
        public const string FdCreationDate = "CreationDate";
        public const string FdUnixCreationDate = "UnixCreationDate";
        public const string FdIsRead = "IsRead";
        public const string FdDateRead = "DateRead";
        public const string FdUnixDateRead = "UnixDateRead";
        public const string FdEventTypeGUID = "EventTypeGUID";
        public const string FdEncodedHeading = "EncodedHeading";
        public const string FdSchemaKey = "SchemaKey";
        public const string FdSchemaGUID = "SchemaGUID";
        #endregion
    }


}
