/*
 * Supplies the UserLookup table's column names through SchemaName and compares two UserLookup
 * DTOBasic rows field by field. Query.GetHelper builds a query helper typed on DTOBasic and
 * SchemaName. There is no SchemaDef class here, so query code gets these names only from
 * SchemaName. SchemaName returns each bare name or, when includeTableName is true, the name
 * prefixed with "UserLookup.". The property names Compare uses drop the underscores found in the
 * column names; for example, UserName maps to User_Name.
 */
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.UserLookup
{
    /// <summary>
    /// Each method returns a literal column name. For example, FnUserName() returns "User_Name" and
    /// FnUserName(true) returns "UserLookup.User_Name". Nothing here checks these strings against
    /// the real table.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "UserLookup"; }
        public string FnGUID(bool includeTableName = false)
        {
            string ans = "GUID";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnUserType(bool includeTableName = false)
        {
            string ans = "User_Type";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnLoginType(bool includeTableName = false)
        {
            string ans = "Login_Type";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnUserName(bool includeTableName = false)
        {
            string ans = "User_Name";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnFirstName(bool includeTableName = false)
        {
            string ans = "First_Name";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnLastName(bool includeTableName = false)
        {
            string ans = "Last_Name";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnEmailAddress(bool includeTableName = false)
        {
            string ans = "Email_Address";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnPhoneNumber(bool includeTableName = false)
        {
            string ans = "Phone_Number";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnAltPhoneNumber(bool includeTableName = false)
        {
            string ans = "Alt_Phone_Number";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnFaxPhoneNumber(bool includeTableName = false)
        {
            string ans = "Fax_Phone_Number";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnOperatorNumber(bool includeTableName = false)
        {
            string ans = "Operator_Number";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnUserJobTitle(bool includeTableName = false)
        {
            string ans = "User_Job_Title";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnCertificateSerialNumber(bool includeTableName = false)
        {
            string ans = "Certificate_Serial_Number";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        public string FnCertificateEDIPI(bool includeTableName = false)
        {
            string ans = "Certificate_EDIPI";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }
        /// <summary>
        /// Unlike the other multi-word columns, this name has no underscore: "CertificateBytes".
        /// </summary>
        public string FnCertificateBytes(bool includeTableName = false)
        {
            string ans = "CertificateBytes";
            if (includeTableName) ans = "UserLookup." + ans;
            return ans;
        }


    }

    public class Compare
    {
        /// <summary>
        /// Compares fourteen properties, from GUID to CertificateEDIPI, with == and stops at the
        /// first difference. CertificateBytes, which SchemaName names, is not compared, so two rows
        /// that differ only there still match. Any string property compares case-sensitively, so
        /// "Smith" and "smith" differ.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.UserType != second.UserType) return false;
            if (first.LoginType != second.LoginType) return false;
            if (first.UserName != second.UserName) return false;
            if (first.FirstName != second.FirstName) return false;
            if (first.LastName != second.LastName) return false;
            if (first.EmailAddress != second.EmailAddress) return false;
            if (first.PhoneNumber != second.PhoneNumber) return false;
            if (first.AltPhoneNumber != second.AltPhoneNumber) return false;
            if (first.FaxPhoneNumber != second.FaxPhoneNumber) return false;
            if (first.OperatorNumber != second.OperatorNumber) return false;
            if (first.UserJobTitle != second.UserJobTitle) return false;
            if (first.CertificateSerialNumber != second.CertificateSerialNumber) return false;
            if (first.CertificateEDIPI != second.CertificateEDIPI) return false;
            return true;
        }

    }

    /// <summary>
    /// GetHelper returns a new helper on every call, typed on this namespace's DTOBasic and
    /// SchemaName.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>{
        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
