using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SubscriberMain
{
    /// <summary>
    /// The SchemaName class provides the meta data naming describing the structure of the SubscriberMain table
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// TableOrViewName is used to for the Code Generator
        /// </summary>
        /// <returns></returns>
        public string TableOrViewName()
        {
            // The same table name is hard-coded again in every Fn method below, so renaming the
            // table means changing all of them together.
            return "SubscriberMain";
        }

        /// <summary>
        /// FnGUID is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnGUID(bool includeTableName = false)
        {
            // Each Fn method returns the database column name, not the property name, and adds the
            // table name only when asked. Example: FnGUID() gives "GUID" and FnGUID(true) gives
            // "SubscriberMain.GUID". No brackets or quotes are added, so the text goes into SQL
            // exactly as spelled.
            string result = "GUID";
            if (includeTableName)
            {
                // The table prefix tells apart columns that share a name across joined tables.
                // GUID, SiteGUID and OrganizationGUID, for example, also exist on
                // StandardSetDevice.
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnSiteGUID is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string result = "SiteGUID";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnOrganizationGUID is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string result = "OrganizationGUID";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnAuthorized is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnAuthorized(bool includeTableName = false)
        {
            string result = "Authorized";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnDisabled is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnDisabled(bool includeTableName = false)
        {
            string result = "Disabled";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnLastName is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnLastName(bool includeTableName = false)
        {
            // The column is spelled with underscores while the matching property is LastName, so
            // column names cannot be built from property names. FnLastName(true) gives
            // "SubscriberMain.Last_Name".
            string result = "Last_Name";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnFirstName is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnFirstName(bool includeTableName = false)
        {
            string result = "First_Name";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnMiddleName is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnMiddleName(bool includeTableName = false)
        {
            string result = "Middle_Name";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnJobDescription is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnJobDescription(bool includeTableName = false)
        {
            string result = "Job_Description";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnAltSubNumber is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnAltSubNumber(bool includeTableName = false)
        {
            string result = "Alt_Sub_Number";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnRank is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnRank(bool includeTableName = false)
        {
            string result = "Rank";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnBranch is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnBranch(bool includeTableName = false)
        {
            string result = "Branch";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnGrade is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnGrade(bool includeTableName = false)
        {
            string result = "Grade";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnRate is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnRate(bool includeTableName = false)
        {
            string result = "Rate";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnEmailAddress is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnEmailAddress(bool includeTableName = false)
        {
            string result = "Email_Address";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnSubscriberId is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnSubscriberId(bool includeTableName = false)
        {
            string result = "Subscriber_Id";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnContactPhoneNumber is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnContactPhoneNumber(bool includeTableName = false)
        {
            string result = "Contact_Phone_Number";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnProfileGUID is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnProfileGUID(bool includeTableName = false)
        {
            string result = "ProfileGUID";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnUserName is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnUserName(bool includeTableName = false)
        {
            string result = "User_Name";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnPublishingOption is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnPublishingOption(bool includeTableName = false)
        {
            string result = "Publishing_Option";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnKeyWord is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnKeyWord(bool includeTableName = false)
        {
            string result = "Key_Word";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnDateAdded is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnDateAdded(bool includeTableName = false)
        {
            // Unlike most columns here, DateAdded, AddedFrom and ActiveDirEntry have no
            // underscores, so each spelling has to be copied from the table rather than derived
            // from a pattern.
            string result = "DateAdded";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnAddedFrom is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnAddedFrom(bool includeTableName = false)
        {
            string result = "AddedFrom";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnActiveDirEntry is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnActiveDirEntry(bool includeTableName = false)
        {
            string result = "ActiveDirEntry";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnCommandingOfficerGUID is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnCommandingOfficerGUID(bool includeTableName = false)
        {
            string result = "CommandingOfficerGUID";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnAccountType is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnAccountType(bool includeTableName = false)
        {
            string result = "Account_Type";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnPassword is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnPassword(bool includeTableName = false)
        {
            string result = "Password";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnPasswordReset is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnPasswordReset(bool includeTableName = false)
        {
            string result = "Password_Reset";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnComments is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnComments(bool includeTableName = false)
        {
            string result = "Comments";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnSubscriberMisc1 is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnSubscriberMisc1(bool includeTableName = false)
        {
            // The five Subscriber_Misc_n columns, and the five Subscriber_Date_n columns further
            // down, differ only in the digit. A typo in one of these strings still compiles and
            // only shows up when the SQL runs.
            string result = "Subscriber_Misc_1";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnSubscriberMisc2 is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnSubscriberMisc2(bool includeTableName = false)
        {
            string result = "Subscriber_Misc_2";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnSubscriberMisc3 is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnSubscriberMisc3(bool includeTableName = false)
        {
            string result = "Subscriber_Misc_3";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnSubscriberMisc4 is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnSubscriberMisc4(bool includeTableName = false)
        {
            string result = "Subscriber_Misc_4";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnSubscriberMisc5 is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnSubscriberMisc5(bool includeTableName = false)
        {
            string result = "Subscriber_Misc_5";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnIsPortalAdministrator is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnIsPortalAdministrator(bool includeTableName = false)
        {
            string result = "Is_Portal_Administrator";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnPortalRequest is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnPortalRequest(bool includeTableName = false)
        {
            string result = "Portal_Request";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnCertificateUserName is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnCertificateUserName(bool includeTableName = false)
        {
            string result = "Certificate_User_Name";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnCertificateSerialNumber is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnCertificateSerialNumber(bool includeTableName = false)
        {
            string result = "Certificate_Serial_Number";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnCertificateEDIPI is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnCertificateEDIPI(bool includeTableName = false)
        {
            string result = "Certificate_EDIPI";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnCertificateBytes is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnCertificateBytes(bool includeTableName = false)
        {
            // This column has no underscore, while the other Certificate_ columns do. Keep the
            // spelling exactly as it is.
            string result = "CertificateBytes";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnLastLoginDate is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnLastLoginDate(bool includeTableName = false)
        {
            string result = "Last_Login_Date";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnLastLoginLocation is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnLastLoginLocation(bool includeTableName = false)
        {
            string result = "Last_Login_Location";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnSubscriberDate1 is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnSubscriberDate1(bool includeTableName = false)
        {
            string result = "Subscriber_Date_1";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnSubscriberDate2 is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnSubscriberDate2(bool includeTableName = false)
        {
            string result = "Subscriber_Date_2";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnSubscriberDate3 is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnSubscriberDate3(bool includeTableName = false)
        {
            string result = "Subscriber_Date_3";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnSubscriberDate4 is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnSubscriberDate4(bool includeTableName = false)
        {
            string result = "Subscriber_Date_4";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }



        /// <summary>
        /// FnSubscriberDate5 is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnSubscriberDate5(bool includeTableName = false)
        {
            string result = "Subscriber_Date_5";
            if (includeTableName)
            {
                result = "SubscriberMain." + result;
            }
            return result;
        }

        /// <summary>
        /// SchemaName
        /// </summary>
        public SchemaName()
        {
        }
    }


    /// <summary>
    /// Provides comparison of objects within this namespace
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Returns true, if the two passed objects are identical, exactly the same
        /// </summary>
        /// <param name="first"></param>
        /// <param name="second"></param>
        /// <returns></returns>
        public static bool IsMatch (DTOBasic first, DTOBasic second)
        {
            // A null first or second throws NullReferenceException on this first access, so two
            // nulls are not reported as a match. Checks run in this order and return at the first
            // difference, so differing GUIDs end the test before any other field is read.
            if (first.GUID != second.GUID)
                return false;
            if (first.SiteGUID != second.SiteGUID)
                return false;
            if (first.OrganizationGUID != second.OrganizationGUID)
                return false;
            if (first.Authorized != second.Authorized)
                return false;
            if (first.Disabled != second.Disabled)
                return false;
            // Each != uses the property type's own operator. For strings that is an ordinal,
            // case-sensitive value test, so "Smith" and "smith" differ, and so do null and an
            // empty string.
            if (first.LastName != second.LastName)
                return false;
            if (first.FirstName != second.FirstName)
                return false;
            if (first.MiddleName != second.MiddleName)
                return false;
            if (first.JobDescription != second.JobDescription)
                return false;
            if (first.AltSubNumber != second.AltSubNumber)
                return false;
            if (first.Rank != second.Rank)
                return false;
            if (first.Branch != second.Branch)
                return false;
            if (first.Grade != second.Grade)
                return false;
            if (first.Rate != second.Rate)
                return false;
            if (first.EmailAddress != second.EmailAddress)
                return false;
            if (first.SubscriberId != second.SubscriberId)
                return false;
            if (first.ContactPhoneNumber != second.ContactPhoneNumber)
                return false;
            if (first.ProfileGUID != second.ProfileGUID)
                return false;
            if (first.UserName != second.UserName)
                return false;
            if (first.PublishingOption != second.PublishingOption)
                return false;
            if (first.KeyWord != second.KeyWord)
                return false;
            if (first.DateAdded != second.DateAdded)
                return false;
            if (first.AddedFrom != second.AddedFrom)
                return false;
            if (first.ActiveDirEntry != second.ActiveDirEntry)
                return false;
            if (first.CommandingOfficerGUID != second.CommandingOfficerGUID)
                return false;
            if (first.AccountType != second.AccountType)
                return false;
            if (first.Password != second.Password)
                return false;
            if (first.PasswordReset != second.PasswordReset)
                return false;
            if (first.Comments != second.Comments)
                return false;
            if (first.SubscriberMisc1 != second.SubscriberMisc1)
                return false;
            if (first.SubscriberMisc2 != second.SubscriberMisc2)
                return false;
            if (first.SubscriberMisc3 != second.SubscriberMisc3)
                return false;
            if (first.SubscriberMisc4 != second.SubscriberMisc4)
                return false;
            if (first.SubscriberMisc5 != second.SubscriberMisc5)
                return false;
            if (first.IsPortalAdministrator != second.IsPortalAdministrator)
                return false;
            if (first.PortalRequest != second.PortalRequest)
                return false;
            if (first.CertificateUserName != second.CertificateUserName)
                return false;
            if (first.CertificateSerialNumber != second.CertificateSerialNumber)
                return false;
            if (first.CertificateEDIPI != second.CertificateEDIPI)
                return false;
            if (first.LastLoginDate != second.LastLoginDate)
                return false;
            if (first.LastLoginLocation != second.LastLoginLocation)
                return false;
            if (first.SubscriberDate1 != second.SubscriberDate1)
                return false;
            if (first.SubscriberDate2 != second.SubscriberDate2)
                return false;
            if (first.SubscriberDate3 != second.SubscriberDate3)
                return false;
            if (first.SubscriberDate4 != second.SubscriberDate4)
                return false;
            if (first.SubscriberDate5 != second.SubscriberDate5)
                return false;

            // Reached only when every listed field is equal. Two separate instances holding the
            // same values match, so this is value equality rather than reference identity.
            return true;
        }
    }


    /// <summary>
    /// namespace which provides name, helpers to facilitate querying of this table in Business Process Library
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Provides a helper to facilate query SubscriberMain
        /// </summary>
        /// <returns></returns>
        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            // A new helper is built on every call and nothing is cached, so callers can keep or
            // drop it freely. The type arguments pair this table's row type with its own
            // SchemaName.
            return new InstanceTableQuery<DTOBasic,SchemaName>(); 
        }                

        /// <summary>
        /// No state is set up here. GetHelper is static and does not need an instance.
        /// </summary>
        public Query()
        {
        }
    }
}
