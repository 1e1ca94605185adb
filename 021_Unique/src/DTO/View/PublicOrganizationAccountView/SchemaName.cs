/*
 * Produces the PublicOrganizationAccountView name and its column names as plain strings. Every Fn
 * method returns its literal unchanged unless includeTableName is true, in which case
 * "PublicOrganizationAccountView." is put in front. There is no state, so calls are independent.
 * Site and Organization_Name also exist in PreventiveMaintenanceJobSubscribers, which is where the
 * qualified form helps.
 */
namespace Unique.DTO.View.PublicOrganizationAccountView {
    using System;

    /// <summary>
    /// 屬性資料行名稱
    /// </summary>
    public class SchemaName {
        /// <summary>
        /// 資料表或檢視表名稱
        /// </summary>
        public string TableOrViewName() {
            // The returned text matches SchemaDef.TableOrViewName, but the Fn methods below
            // hardcode the prefix instead of using this value.
            return "PublicOrganizationAccountView";
        }

        /// <summary>
        /// GUID
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            // The unqualified literal is returned when the flag is false or omitted.
            string xstrName  = "GUID";
            if (includeTableName) {
                xstrName = "PublicOrganizationAccountView." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Public Organization
        /// </summary>
        public string FnPublicOrganizationName(bool includeTableName = false) {
            // The column is Public_Organization_Name, not "Public Organization" as the summary
            // suggests.
            string xstrName  = "Public_Organization_Name";
            if (includeTableName) {
                xstrName = "PublicOrganizationAccountView." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Organization
        /// </summary>
        public string FnOrganizationName(bool includeTableName = false) {
            string xstrName  = "Organization_Name";
            if (includeTableName) {
                // Example: FnOrganizationName(true) returns
                // "PublicOrganizationAccountView.Organization_Name", which is distinct from the
                // subscribers view's column of the same name.
                xstrName = "PublicOrganizationAccountView." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Site
        /// </summary>
        public string FnSite(bool includeTableName = false) {
            // Site is one word, so unqualified it is just "Site", which is ambiguous if another
            // source with a Site column is in the same statement.
            string xstrName  = "Site";
            if (includeTableName) {
                xstrName = "PublicOrganizationAccountView." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Account Number
        /// </summary>
        public string FnAccountNumber(bool includeTableName = false) {
            // Returns "Account_Number"; no formatting or quoting is applied.
            string xstrName  = "Account_Number";
            if (includeTableName) {
                xstrName = "PublicOrganizationAccountView." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Charge Type
        /// </summary>
        public string FnChargeType(bool includeTableName = false) {
            // Charge_Type is the column whose DTO property is a nullable byte.
            string xstrName  = "Charge_Type";
            if (includeTableName) {
                xstrName = "PublicOrganizationAccountView." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Billing Start Date
        /// </summary>
        public string FnBillingStartDate(bool includeTableName = false) {
            // The two billing date columns differ only in Start and End; qualified, each begins
            // with "PublicOrganizationAccountView.".
            string xstrName  = "Billing_Start_Date";
            if (includeTableName) {
                xstrName = "PublicOrganizationAccountView." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Billing End Date
        /// </summary>
        public string FnBillingEndDate(bool includeTableName = false) {
            string xstrName  = "Billing_End_Date";
            if (includeTableName) {
                xstrName = "PublicOrganizationAccountView." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Site GUID
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false) {
            // SiteGUID, OrganizationGUID and BillingAccountGUID are run-together names with no
            // underscores, unlike their text counterparts such as Organization_Name.
            string xstrName  = "SiteGUID";
            if (includeTableName) {
                xstrName = "PublicOrganizationAccountView." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Organization GUID
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false) {
            string xstrName  = "OrganizationGUID";
            if (includeTableName) {
                xstrName = "PublicOrganizationAccountView." + xstrName;
            }

            return xstrName;
        }

        /// <summary>
        /// Billing Account GUID
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false) {
            // Example: FnBillingAccountGUID(true) yields
            // "PublicOrganizationAccountView.BillingAccountGUID".
            string xstrName  = "BillingAccountGUID";
            if (includeTableName) {
                xstrName = "PublicOrganizationAccountView." + xstrName;
            }

            return xstrName;
        }


    }
}
