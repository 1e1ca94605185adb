

/*
 * Supplies the view name and column names of SubscriberBillingAccountView as plain strings for
 * building SQL text. Each Fn method starts from one fixed column name and returns it bare, or,
 * only when includeTableName is true, with the view name and a dot in front. The class holds no
 * state, so any instance gives the same answers and calls can come in any order. The column names
 * are the same as those in the Column attributes on this view's DTOBasic, so SQL written with them
 * lines up with the properties that mapping fills.
 */
using Unique.Meta;

namespace Unique.DTO.View.SubscriberBillingAccountView
{
    public class SchemaName
    {
        /// <summary>
        /// Returns the same literal that every Fn method below uses as its prefix, so the two must
        /// be changed together if the view is renamed.
        /// </summary>
        public string TableOrViewName()
        {
            return "SubscriberBillingAccountView";
        }

        /// <summary>
        /// FnGUID() gives "GUID", while FnGUID(true) gives "SubscriberBillingAccountView.GUID", the
        /// form that keeps the column unambiguous when a joined table also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // The bare column name, returned unchanged when no prefix is asked for.
            string colName = "GUID";

            // No quoting or brackets are added, so the text goes into the SQL exactly as written
            // here.
            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            // The result is either the bare name or the prefixed name, never null or empty.
            return colName;
        }

        /// <summary>
        /// Site is a text column next to the SiteGUID key below; FnSite(true) yields
        /// "SubscriberBillingAccountView.Site".
        /// </summary>
        public string FnSite(bool includeTableName = false)
        {
            string colName = "Site";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// Names the column behind the non-nullable SiteGUID property of this view's DTOBasic.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string colName = "SiteGUID";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// Names the column behind DTOBasic.OrganizationGUID, which is Guid?, so filters on it may
        /// need to handle NULL.
        /// </summary>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string colName = "OrganizationGUID";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnOrganization(bool includeTableName = false)
        {
            string colName = "Organization";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// The column name keeps its underscore, as in "Organization_Path", while the DTO property
        /// is OrganizationPath; SQL must use the form returned here.
        /// </summary>
        public string FnOrganizationPath(bool includeTableName = false)
        {
            string colName = "Organization_Path";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// Authorized and Disabled both map to Boolean? properties, so the DTO allows them no value
        /// as well as true or false.
        /// </summary>
        public string FnAuthorized(bool includeTableName = false)
        {
            string colName = "Authorized";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnDisabled(bool includeTableName = false)
        {
            string colName = "Disabled";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// Returns "Last_Name" or "SubscriberBillingAccountView.Last_Name"; this underscore form
        /// differs from the LastName property name.
        /// </summary>
        public string FnLastName(bool includeTableName = false)
        {
            string colName = "Last_Name";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnFirstName(bool includeTableName = false)
        {
            string colName = "First_Name";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnMiddleName(bool includeTableName = false)
        {
            string colName = "Middle_Name";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// The prefixed form of User_Name keeps it distinct from a column of the same name in a
        /// joined table.
        /// </summary>
        public string FnUserName(bool includeTableName = false)
        {
            string colName = "User_Name";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnAltSubNumber(bool includeTableName = false)
        {
            string colName = "Alt_Sub_Number";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnRank(bool includeTableName = false)
        {
            string colName = "Rank";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnBranch(bool includeTableName = false)
        {
            string colName = "Branch";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnGrade(bool includeTableName = false)
        {
            string colName = "Grade";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnRate(bool includeTableName = false)
        {
            string colName = "Rate";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// Names the column behind the Guid? CommandingOfficerGUID property of the DTO.
        /// </summary>
        public string FnCommandingOfficerGUID(bool includeTableName = false)
        {
            string colName = "CommandingOfficerGUID";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnProfileGUID(bool includeTableName = false)
        {
            string colName = "ProfileGUID";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// Publishing_Option maps to a Byte property; this method returns only the column name,
        /// never a value.
        /// </summary>
        public string FnPublishingOption(bool includeTableName = false)
        {
            string colName = "Publishing_Option";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnJobDescription(bool includeTableName = false)
        {
            string colName = "Job_Description";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnEmailAddress(bool includeTableName = false)
        {
            string colName = "Email_Address";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            string colName = "Contact_Phone_Number";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnKeyWord(bool includeTableName = false)
        {
            string colName = "Key_Word";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// BillingAccountGUID maps to a Guid? property, so a row may carry no billing account.
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string colName = "BillingAccountGUID";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// AddedFrom maps to Byte? while Account_Type below maps to a plain Byte.
        /// </summary>
        public string FnAddedFrom(bool includeTableName = false)
        {
            string colName = "AddedFrom";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// DateAdded maps to a non-nullable DateTime property in the DTO.
        /// </summary>
        public string FnDateAdded(bool includeTableName = false)
        {
            string colName = "DateAdded";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// Returns only the text "Password" or its prefixed form; no row data passes through this
        /// class.
        /// </summary>
        public string FnPassword(bool includeTableName = false)
        {
            string colName = "Password";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnPasswordReset(bool includeTableName = false)
        {
            string colName = "Password_Reset";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnAccountType(bool includeTableName = false)
        {
            string colName = "Account_Type";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnComments(bool includeTableName = false)
        {
            string colName = "Comments";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// The five Subscriber_Misc methods follow one pattern and differ only in the trailing
        /// digit, 1 to 5.
        /// </summary>
        public string FnSubscriberMisc1(bool includeTableName = false)
        {
            string colName = "Subscriber_Misc_1";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnSubscriberMisc2(bool includeTableName = false)
        {
            string colName = "Subscriber_Misc_2";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnSubscriberMisc3(bool includeTableName = false)
        {
            string colName = "Subscriber_Misc_3";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnSubscriberMisc4(bool includeTableName = false)
        {
            string colName = "Subscriber_Misc_4";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnSubscriberMisc5(bool includeTableName = false)
        {
            string colName = "Subscriber_Misc_5";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// Is_Portal_Administrator maps to a plain Boolean property, so the DTO has no null state
        /// for it.
        /// </summary>
        public string FnIsPortalAdministrator(bool includeTableName = false)
        {
            string colName = "Is_Portal_Administrator";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnCertificateUserName(bool includeTableName = false)
        {
            string colName = "Certificate_User_Name";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnCertificateSerialNumber(bool includeTableName = false)
        {
            string colName = "Certificate_Serial_Number";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// FnCertificateEDIPI(true) returns "SubscriberBillingAccountView.Certificate_EDIPI".
        /// </summary>
        public string FnCertificateEDIPI(bool includeTableName = false)
        {
            string colName = "Certificate_EDIPI";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// Customer_Code maps to the string CustomerCode property of the DTO.
        /// </summary>
        public string FnCustomerCode(bool includeTableName = false)
        {
            string colName = "Customer_Code";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// The five Subscriber_Date methods name columns that map to DateTime? properties, one for
        /// each trailing digit from 1 to 5.
        /// </summary>
        public string FnSubscriberDate1(bool includeTableName = false)
        {
            string colName = "Subscriber_Date_1";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnSubscriberDate2(bool includeTableName = false)
        {
            string colName = "Subscriber_Date_2";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnSubscriberDate3(bool includeTableName = false)
        {
            string colName = "Subscriber_Date_3";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        public string FnSubscriberDate4(bool includeTableName = false)
        {
            string colName = "Subscriber_Date_4";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }

        /// <summary>
        /// FnSubscriberDate5() returns "Subscriber_Date_5", the last of the numbered date columns.
        /// </summary>
        public string FnSubscriberDate5(bool includeTableName = false)
        {
            string colName = "Subscriber_Date_5";

            if (includeTableName)
                colName = "SubscriberBillingAccountView" + "." + colName;

            return colName;
        }
    }
}
