namespace Unique.DTO.View.PublicOrganizationAccountView {
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Lib.NPoco;

    /// <summary>
    /// 資料表結構
    /// </summary>
    public class SchemaDef {
        /// <summary>
        /// 資料表或檢視表名稱
        /// </summary>
        public const string TableOrViewName = "PublicOrganizationAccountView";

            /// <summary>
        /// GUID
        /// </summary>
        public const string FdGUID = "GUID";

            /// <summary>
        /// Public Organization
        /// </summary>
        public const string FdPublicOrganizationName = "Public_Organization_Name";

            /// <summary>
        /// Organization
        /// </summary>
        public const string FdOrganizationName = "Organization_Name";

            /// <summary>
        /// Site
        /// </summary>
        public const string FdSite = "Site";

            /// <summary>
        /// Account Number
        /// </summary>
        public const string FdAccountNumber = "Account_Number";

            /// <summary>
        /// Charge Type
        /// </summary>
        public const string FdChargeType = "Charge_Type";

            /// <summary>
        /// Billing Start Date
        /// </summary>
        public const string FdBillingStartDate = "Billing_Start_Date";

            /// <summary>
        /// Billing End Date
        /// </summary>
        public const string FdBillingEndDate = "Billing_End_Date";

            /// <summary>
        /// Site GUID
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";

            /// <summary>
        /// Organization GUID
        /// </summary>
        public const string FdOrganizationGUID = "OrganizationGUID";

            /// <summary>
        /// Billing Account GUID
        /// </summary>
        public const string FdBillingAccountGUID = "BillingAccountGUID";


    }
}
