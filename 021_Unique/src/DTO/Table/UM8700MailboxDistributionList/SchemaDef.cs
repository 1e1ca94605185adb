/*
 * Holds the UM8700MailboxDistributionList table name and its column names as compile-time string
 * constants, so query code can refer to columns without typing literals. The class has no methods
 * or state, and callers read the constants directly.
 */
using System.Data.SqlClient;

using Unique.CoreBase;
using Unique.Utilities;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.CoreBase.DTO;




using Unique.Utilities.DTO.Reflection;


using Unique.Utilities.DTO;
using Unique.Utilities;




namespace Unique.DTO.Table.UM8700MailboxDistributionList
{
    /// <summary>
    /// Schema static definition for efficient access to fields
    /// </summary>
    public class SchemaDef
    {

        /// <summary>
        /// Because these are const, each value is copied into calling assemblies when they compile,
        /// so a renamed column takes effect only in code rebuilt against this class.
        /// </summary>
        public const string TableOrViewName = "UM8700MailboxDistributionList";

        public const string FdGUID = "GUID";

        public const string FdUM8700MailboxGUID = "UM8700MailboxGUID";

        public const string FdUM8700DigitalNetworkingMailboxGUID = "UM8700DigitalNetworkingMailboxGUID";

        public const string FdAcceptMessageFromType = "Accept_Message_From_Type";

        public const string FdSuppressNotificationSMS = "Suppress_Notification_SMS";

        public const string FdSuppressNotificationMWI = "Suppress_Notification_MWI";

        public const string FdSuppressNotificationIMN = "Suppress_Notification_IMN";

        public const string FdSuppressAutoMessageForwarding = "Suppress_Auto_Message_Forwarding";
    }
}
