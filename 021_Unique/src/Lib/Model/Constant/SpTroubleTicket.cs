/*
 * Names an eighteen-column trouble-ticket table with an order number, the record and component it
 * concerns, the status, open and close dates, portal and workflow details, a contact, an account
 * and the subscriber who created it through the portal.
 */
namespace Unique.Lib.Model.Constant;

public static class SpTroubleTicket {
    #region Constants

    /// <summary>
    /// The value is plural, "SpTroubleTickets", unlike the class name.
    /// </summary>
    public const string TableName = "SpTroubleTickets";

    public static class Field {
        public const string GUID = "GUID";
        public const string TCOGuid = "TCOGuid";
        public const string Order_Number = "Order_Number";
        public const string RecordGUID = "RecordGUID";
        /// <summary>
        /// ComponentType and ComponentTypeName are separate columns, and so are RecordGUID and
        /// Component_Number_or_Name.
        /// </summary>
        public const string ComponentType = "ComponentType";
        public const string Current_Status = "Current_Status";
        public const string ComponentTypeName = "ComponentTypeName";
        public const string Component_Number_or_Name = "Component_Number_or_Name";
        /// <summary>
        /// Each date has two columns, FormattedOpenDate before Open_Date and FormattedCloseDate
        /// before Close_Date, and Fields keeps that order.
        /// </summary>
        public const string FormattedOpenDate = "FormattedOpenDate";
        public const string Open_Date = "Open_Date";
        public const string FormattedCloseDate = "FormattedCloseDate";
        public const string Close_Date = "Close_Date";
        public const string Portal_Request = "Portal_Request";
        public const string WorkFlow_Name = "WorkFlow_Name";
        public const string Contact_Name = "Contact_Name";
        public const string Contact_Phone = "Contact_Phone";
        public const string AccountGUID = "AccountGUID";
        public const string Portal_Created_By_Subscriber_GUID = "Portal_Created_By_Subscriber_GUID";
    }

    /// <summary>
    /// Eighteen entries; Fields[8] is "FormattedOpenDate" and Fields[17] is
    /// "Portal_Created_By_Subscriber_GUID".
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.TCOGuid,
        Field.Order_Number,
        Field.RecordGUID,
        Field.ComponentType,
        Field.Current_Status,
        Field.ComponentTypeName,
        Field.Component_Number_or_Name,
        Field.FormattedOpenDate,
        Field.Open_Date,
        Field.FormattedCloseDate,
        Field.Close_Date,
        Field.Portal_Request,
        Field.WorkFlow_Name,
        Field.Contact_Name,
        Field.Contact_Phone,
        Field.AccountGUID,
        Field.Portal_Created_By_Subscriber_GUID
    };

    #endregion
}
