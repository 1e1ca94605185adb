/*
 * Names a fourteen-column table of access requests holding the site and organization, a user name
 * and personal details, the authorization, account type and date added, an administrator column,
 * certificate identity columns and a customer code.
 */
namespace Unique.Lib.Model.Constant; 

public static class SpAccessRequest {
    #region Constants

    public const string TableName = "SpAccessRequest";

    public static class Field {
        public const string GUID = "GUID";
        public const string SiteGUID = "SiteGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string User_Name = "User_Name";
        public const string First_Name = "First_Name";
        public const string Last_Name = "Last_Name";
        public const string Email_Address = "Email_Address";
        public const string Authorized = "Authorized";
        public const string Account_Type = "Account_Type";
        public const string Date_Added = "Date_Added";
        public const string Is_Portal_Administrator = "Is_Portal_Administrator";
        /// <summary>
        /// Certificate_User_Name is separate from User_Name, so each request carries two user name
        /// columns.
        /// </summary>
        public const string Certificate_User_Name = "Certificate_User_Name";
        public const string Certificate_EDIPI = "Certificate_EDIPI";
        public const string Customer_Code = "Customer_Code";
    }

    /// <summary>
    /// Fourteen entries in declared order, from "GUID" at index 0 to "Customer_Code" at index 13.
    /// </summary>
    public static readonly string[] Fields = {
        Field.GUID,
        Field.SiteGUID,
        Field.OrganizationGUID,
        Field.User_Name,
        Field.First_Name,
        Field.Last_Name,
        Field.Email_Address,
        Field.Authorized,
        Field.Account_Type,
        Field.Date_Added,
        Field.Is_Portal_Administrator,
        Field.Certificate_User_Name,
        Field.Certificate_EDIPI,
        Field.Customer_Code
    };

    #endregion
}
