/*
 * Turns each SchemaDef column constant into a column reference, bare or qualified with the view
 * name. Every Fn method starts from its constant and, only when includeTableName is true, prepends
 * TableOrViewName and a dot, so FnAccountNumber() gives "Account_Number" and FnAccountNumber(true)
 * gives "OrganizationAccountDropdownView.Account_Number". The class keeps no state, so any
 * instance returns the same strings.
 */
namespace Unique.DTO.View.OrganizationAccountDropdownView
{
    public class SchemaName
    {
        /// <summary>
        /// Returns the same constant SchemaDef holds, with no quoting or brackets added.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// Defaults to false, so FnGUID() returns just "GUID", a column name several views in these
        /// files share; FnGUID(true) returns "OrganizationAccountDropdownView.GUID", which stays
        /// unambiguous when views are combined.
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
        /// The prefix is joined with a plain dot and no escaping, so the qualified result is
        /// exactly "OrganizationAccountDropdownView.BillingAccountGUID".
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
