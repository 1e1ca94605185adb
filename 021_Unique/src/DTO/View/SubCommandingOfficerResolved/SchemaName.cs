/*
 * Supplies the column names of the SubCommandingOfficerResolved view as strings, one method per
 * column. Each method returns the bare name, or the name prefixed with
 * "SubCommandingOfficerResolved." when includeTableName is true. The strings match, one for one
 * and in the same order, the names in the rfl.Column and npc.Column attributes on DTOBasic in this
 * namespace. That lets query text be built with the same names the DTO mapping uses. Nothing ties
 * the two sets together except the hand-written literals, so renaming a column means changing the
 * method here and both attributes on the matching DTOBasic property.
 */
namespace Unique.DTO.View.SubCommandingOfficerResolved {
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// SchemaName has no fields, so it keeps no state between calls, and each call builds its
    /// string afresh. Its 49 Fn methods match the 49 properties of DTOBasic.
    /// </summary>
    public class SchemaName {

        /// <summary>
        /// Returns the view name that DTOBasic also gives in its TableOrView and TableName
        /// attributes. The Fn methods repeat this literal in their prefix rather than calling here,
        /// so all of them must change together.
        /// </summary>
        public string TableOrViewName() {
            return "SubCommandingOfficerResolved";
        }

        /// <summary>
        /// FnGUID() returns "GUID" and FnGUID(true) returns "SubCommandingOfficerResolved.GUID".
        /// The qualified form matters when this view is joined to another source that also has a
        /// GUID column, where a bare GUID would be ambiguous.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string result = "GUID";
            // The prefix is joined with a plain dot and no quoting. The result is exactly the view
            // name, a dot, and the column literal as written.
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnSiteGUID(bool includeTableName = false) {
            string result = "SiteGUID";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnOrganizationGUID(bool includeTableName = false) {
            string result = "OrganizationGUID";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnAuthorized(bool includeTableName = false) {
            string result = "Authorized";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnDisabled(bool includeTableName = false) {
            string result = "Disabled";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        /// <summary>
        /// Method names drop the underscores that the column names keep, so FnLastName returns
        /// "Last_Name". The returned string, not the method name, is what must match the view.
        /// </summary>
        public string FnLastName(bool includeTableName = false) {
            string result = "Last_Name";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnFirstName(bool includeTableName = false) {
            string result = "First_Name";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnMiddleName(bool includeTableName = false) {
            string result = "Middle_Name";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnJobDescription(bool includeTableName = false) {
            string result = "Job_Description";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        /// <summary>
        /// The column is spelled "Alt_Sub_Number", with an underscore between every word, while the
        /// method name runs them together. Copying the method name into query text instead of
        /// calling the method would not match the name DTOBasic maps.
        /// </summary>
        public string FnAltSubNumber(bool includeTableName = false) {
            string result = "Alt_Sub_Number";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnRank(bool includeTableName = false) {
            string result = "Rank";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnBranch(bool includeTableName = false) {
            string result = "Branch";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnGrade(bool includeTableName = false) {
            string result = "Grade";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnRate(bool includeTableName = false) {
            string result = "Rate";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnEmailAddress(bool includeTableName = false) {
            string result = "Email_Address";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnSubscriberId(bool includeTableName = false) {
            string result = "Subscriber_Id";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnContactPhoneNumber(bool includeTableName = false) {
            string result = "Contact_Phone_Number";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnProfileGUID(bool includeTableName = false) {
            string result = "ProfileGUID";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnUserName(bool includeTableName = false) {
            string result = "User_Name";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        /// <summary>
        /// DTOBasic maps this column to a non-nullable byte, as it does Account_Type. The name
        /// alone says nothing about the type, so check the DTO property before comparing against
        /// the column.
        /// </summary>
        public string FnPublishingOption(bool includeTableName = false) {
            string result = "Publishing_Option";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnKeyWord(bool includeTableName = false) {
            string result = "Key_Word";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        /// <summary>
        /// DateAdded and AddedFrom have no underscores, unlike most columns here. A spelling cannot
        /// be guessed from its neighbours; it has to be taken from these literals.
        /// </summary>
        public string FnDateAdded(bool includeTableName = false) {
            string result = "DateAdded";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnAddedFrom(bool includeTableName = false) {
            string result = "AddedFrom";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnActiveDirEntry(bool includeTableName = false) {
            string result = "ActiveDirEntry";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        /// <summary>
        /// FnCommandingOfficerGUID and FnCommandingOfficerGuidResolved near the end name two
        /// different columns. The literals differ in the Resolved suffix and in the casing of GUID
        /// versus Guid, and DTOBasic maps both as nullable Guid properties.
        /// </summary>
        public string FnCommandingOfficerGUID(bool includeTableName = false) {
            string result = "CommandingOfficerGUID";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnAccountType(bool includeTableName = false) {
            string result = "Account_Type";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        /// <summary>
        /// Returns only the column name. Like every method here, it reads no data and holds no
        /// value of the column itself.
        /// </summary>
        public string FnPassword(bool includeTableName = false) {
            string result = "Password";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnPasswordReset(bool includeTableName = false) {
            string result = "Password_Reset";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnComments(bool includeTableName = false) {
            string result = "Comments";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        /// <summary>
        /// The five Subscriber_Misc methods, and the five Subscriber_Date methods further down,
        /// differ only in the trailing digit, 1 to 5. DTOBasic maps the Misc columns as strings and
        /// the Date columns as nullable DateTime.
        /// </summary>
        public string FnSubscriberMisc1(bool includeTableName = false) {
            string result = "Subscriber_Misc_1";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnSubscriberMisc2(bool includeTableName = false) {
            string result = "Subscriber_Misc_2";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnSubscriberMisc3(bool includeTableName = false) {
            string result = "Subscriber_Misc_3";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnSubscriberMisc4(bool includeTableName = false) {
            string result = "Subscriber_Misc_4";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnSubscriberMisc5(bool includeTableName = false) {
            string result = "Subscriber_Misc_5";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnIsPortalAdministrator(bool includeTableName = false) {
            string result = "Is_Portal_Administrator";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnPortalRequest(bool includeTableName = false) {
            string result = "Portal_Request";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnCertificateUserName(bool includeTableName = false) {
            string result = "Certificate_User_Name";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnCertificateSerialNumber(bool includeTableName = false) {
            string result = "Certificate_Serial_Number";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnCertificateEDIPI(bool includeTableName = false) {
            string result = "Certificate_EDIPI";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        /// <summary>
        /// "CertificateBytes" has no underscore, unlike the Certificate_ columns just before it.
        /// DTOBasic maps it to a byte array rather than a string.
        /// </summary>
        public string FnCertificateBytes(bool includeTableName = false) {
            string result = "CertificateBytes";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnLastLoginDate(bool includeTableName = false) {
            string result = "Last_Login_Date";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnLastLoginLocation(bool includeTableName = false) {
            string result = "Last_Login_Location";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnSubscriberDate1(bool includeTableName = false) {
            string result = "Subscriber_Date_1";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnSubscriberDate2(bool includeTableName = false) {
            string result = "Subscriber_Date_2";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnSubscriberDate3(bool includeTableName = false) {
            string result = "Subscriber_Date_3";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnSubscriberDate4(bool includeTableName = false) {
            string result = "Subscriber_Date_4";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        public string FnSubscriberDate5(bool includeTableName = false) {
            string result = "Subscriber_Date_5";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        /// <summary>
        /// The name "TCOGuidResolved" is used as written. DTOBasic maps it as a nullable Guid, so a
        /// row may carry no value for it.
        /// </summary>
        public string FnTCOGuidResolved(bool includeTableName = false) {
            string result = "TCOGuidResolved";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

        /// <summary>
        /// This is the last method. A column added to the view needs a method here and a matching
        /// DTOBasic property with both Column attributes, since the two are separate literals kept
        /// in step by hand.
        /// </summary>
        public string FnCommandingOfficerGuidResolved(bool includeTableName = false) {
            string result = "CommandingOfficerGuidResolved";
            if (includeTableName) result = "SubCommandingOfficerResolved." + result;
            return result;
        }

    }
}
