/*
 * Produces the column names of OrganizationPathWithAccountAssoc for query text, with one Fn method
 * per SchemaDef column constant plus TableOrViewName. All sixteen Fn methods share one shape: copy
 * the SchemaDef constant, and only if includeTableName is true replace it with the view name, a
 * dot and the constant. Nothing is cached or stored, so the methods can be called in any order on
 * any instance and always agree with SchemaDef.
 */
namespace Unique.DTO.View.OrganizationPathWithAccountAssoc
{
    public class SchemaName
    {
        /// <summary>
        /// Hands back SchemaDef.TableOrViewName unchanged; the Fn methods use the same constant as
        /// their prefix, so the two never disagree.
        /// </summary>
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// With the default false, FnGUID() returns "GUID"; FnGUID(true) returns
        /// "OrganizationPathWithAccountAssoc.GUID", which tells it apart from the GUID column of
        /// another view in the same query.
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

        public string FnAbbreviation(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdAbbreviation;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnCode(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdCode;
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
        /// The qualified form is
        /// "OrganizationPathWithAccountAssoc.Telephone_Control_Officer_Group"; the underscores come
        /// from SchemaDef, not from this method.
        /// </summary>
        public string FnTelephoneControlOfficerGroup(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdTelephoneControlOfficerGroup;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnOrganizationLevel(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrganizationLevel;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        /// <summary>
        /// Returns "Sort_Position", or "OrganizationPathWithAccountAssoc.Sort_Position" when
        /// qualified.
        /// </summary>
        public string FnSortPosition(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdSortPosition;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        /// <summary>
        /// FnOrgMisc1 through FnOrgMisc5 repeat the same body, differing only in which Org_Misc
        /// constant they start from.
        /// </summary>
        public string FnOrgMisc1(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrgMisc1;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnOrgMisc2(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrgMisc2;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnOrgMisc3(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrgMisc3;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnOrgMisc4(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrgMisc4;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        public string FnOrgMisc5(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdOrgMisc5;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        /// <summary>
        /// Qualified, this gives "OrganizationPathWithAccountAssoc.Billing_Rollup"; the method
        /// returns only the name and knows nothing of the bool value the column holds.
        /// </summary>
        public string FnBillingRollup(bool includeTableName = false)
        {
            string fieldName = SchemaDef.FdBillingRollup;
            if (includeTableName)
            {
                fieldName = SchemaDef.TableOrViewName + "." + fieldName;
            }

            return fieldName;
        }

        /// <summary>
        /// Inactive is a column of several views in these files, so the qualified form
        /// "OrganizationPathWithAccountAssoc.Inactive" keeps a combined query unambiguous.
        /// </summary>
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
