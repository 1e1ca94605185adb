/*
 * Supplies the column names of TCOOrgAccountView in two forms. SchemaDef holds them as
 * compile-time constants, usable in attribute arguments and switch labels. SchemaName returns the
 * same strings from methods that can qualify them with the view name. Both classes only hand back
 * literals, hold no state and need no call order. Neither reads the other, so a column rename has
 * to be made in both.
 */
namespace Unique.DTO.View.TCOOrgAccountView
{
    using Lib.NPoco;
    using System.ComponentModel.DataAnnotations;
    using System.Xml.Serialization;
    using Unique.CoreBase.Root.DAOCore;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    /// <summary>
    /// Each constant's value is the database column spelling, which can differ from the C# name:
    /// FdTelephoneControlOfficerGrp is "Telephone_Control_Officer_Grp".
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "TCOOrgAccountView";

        public const string FdTelephoneControlOfficerGrp = "Telephone_Control_Officer_Grp";

        public const string FdJobTitle = "JobTitle";

        public const string FdAccountNumber = "AccountNumber";

        public const string FdOrgName = "OrgName";

        public const string FdOrgAbbreviation = "OrgAbbreviation";

        public const string FdOrgCode = "OrgCode";

        public const string FdAcctGuid = "AcctGuid";
    }

    public class SchemaName
    {
        /// <summary>
        /// Returns the same literal as SchemaDef.TableOrViewName. The Fn methods below repeat the
        /// view name as their own prefix literal rather than calling this method.
        /// </summary>
        public string TableOrViewName()
        {
            return "TCOOrgAccountView";
        }

        /// <summary>
        /// With includeTableName true the result is qualified for statements that join sources.
        /// FnTelephoneControlOfficerGrp(true) yields
        /// "TCOOrgAccountView.Telephone_Control_Officer_Grp", while the default false yields just
        /// the column.
        /// </summary>
        public string FnTelephoneControlOfficerGrp(bool includeTableName = false)
        {
            var fieldName = "Telephone_Control_Officer_Grp";
            if (includeTableName)
            {
                fieldName = "TCOOrgAccountView."+fieldName;
            }
            return fieldName;
        }

        public string FnJobTitle(bool includeTableName = false)
        {
            var fieldName = "JobTitle";
            if (includeTableName)
            {
                fieldName = "TCOOrgAccountView."+fieldName;
            }
            return fieldName;
        }

        public string FnAccountNumber(bool includeTableName = false)
        {
            var fieldName = "AccountNumber";
            if (includeTableName)
            {
                fieldName = "TCOOrgAccountView."+fieldName;
            }
            return fieldName;
        }

        public string FnOrgName(bool includeTableName = false)
        {
            var fieldName = "OrgName";
            if (includeTableName)
            {
                fieldName = "TCOOrgAccountView."+fieldName;
            }
            return fieldName;
        }

        public string FnOrgAbbreviation(bool includeTableName = false)
        {
            var fieldName = "OrgAbbreviation";
            if (includeTableName)
            {
                fieldName = "TCOOrgAccountView."+fieldName;
            }
            return fieldName;
        }

        public string FnOrgCode(bool includeTableName = false)
        {
            var fieldName = "OrgCode";
            if (includeTableName)
            {
                fieldName = "TCOOrgAccountView."+fieldName;
            }
            return fieldName;
        }

        /// <summary>
        /// Every Fn method follows the same pattern: a fresh string per call, prefixed only when
        /// asked, so callers may mix qualified and bare names in one statement.
        /// </summary>
        public string FnAcctGuid(bool includeTableName = false)
        {
            var fieldName = "AcctGuid";
            if (includeTableName)
            {
                fieldName = "TCOOrgAccountView."+fieldName;
            }
            return fieldName;
        }
    }
}
