/*
 * Gives each OrganizationPathWithAccounts column name either bare or prefixed with the view name
 * and a dot, chosen per call by includeTableName. Each Fn method reads its SchemaDef constant and
 * concatenates only in the true case, so FnAccountNumber() returns "Account_Number" and
 * FnAccountNumber(true) returns "OrganizationPathWithAccounts.Account_Number". The class holds no
 * fields, so results depend on nothing but the argument.
 */
namespace Unique.DTO.View.OrganizationPathWithAccounts
{
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// GUID is also a column of other views in these files; FnGUID(true) yields
        /// "OrganizationPathWithAccounts.GUID", which names this view's column alone.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganizationName(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrganizationName;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganizationPath(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrganizationPath;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnAccountNumber(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdAccountNumber;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        /// <summary>
        /// Returns "TCO" or "OrganizationPathWithAccounts.TCO"; none of the other views in these
        /// files has this column.
        /// </summary>
        public string FnTCO(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdTCO;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganizationCode(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrganizationCode;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganizationAbbreviation(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrganizationAbbreviation;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        /// <summary>
        /// Qualified, this gives "OrganizationPathWithAccounts.BillingAccountGUID"; unlike most
        /// column names here, this one has no underscore.
        /// </summary>
        public string FnBillingAccountGUID(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdBillingAccountGUID;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnInactive(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdInactive;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

    }
}
