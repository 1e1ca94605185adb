/*
 * Holds the column names of the AS5300AccountingView view in two forms. SchemaDef gives
 * compile-time constants, which DTOBasic's attributes can use as arguments. SchemaName wraps each
 * constant in an instance method that returns either the bare column name or the name qualified
 * with the view and a dot. The qualified form is built from its own literal prefix rather than
 * from SchemaDef.TableOrViewName, so renaming the view means changing the constant,
 * TableOrViewName() and every prefix together.
 */
using System;
using Unique.DTO.View.AS5300AccountingView;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.AS5300AccountingView
{
    /// <summary>
    /// These values must equal the view's column names exactly, because DTOBasic's Column
    /// attributes are built from them.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "AS5300AccountingView";
        public const string FdGUID = "GUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdOrganizationName = "Organization_Name";
        public const string FdAccountNumber = "Account_Number";
        public const string FdSite = "Site";
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
        public const string FdSwitchName = "Switch_Name";
        public const string FdDomain = "Domain";
        public const string FdType = "Type";
        public const string FdFirstName = "First_Name";
        public const string FdLastName = "Last_Name";
    }

    /// <summary>
    /// Has no fields, so any instance behaves like any other and one can serve any number of calls;
    /// each result depends only on the flag passed in.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns a literal that equals SchemaDef.TableOrViewName but is not read from it.
        /// </summary>
        public  string TableOrViewName()
        {
           return "AS5300AccountingView";
        }



        /// <summary>
        /// With the default false it returns "GUID"; with true it returns
        /// "AS5300AccountingView.GUID", the dotted table-qualified form.
        /// </summary>
        public string FnGUID( bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
            if (includeTableName)
                ret = "AS5300AccountingView." + SchemaDef.FdGUID;
            return ret;
        }

        public string FnDirectoryNumber( bool includeTableName = false)
        {
            string ret = SchemaDef.FdDirectoryNumber;
            if (includeTableName)
                ret = "AS5300AccountingView." + SchemaDef.FdDirectoryNumber;
            return ret;
        }

        public string FnOrganizationName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdOrganizationName;
            if (includeTableName)
                ret = "AS5300AccountingView." + SchemaDef.FdOrganizationName;
            return ret;
        }

        public string FnAccountNumber( bool includeTableName = false)
        {
            string ret = SchemaDef.FdAccountNumber;
            if (includeTableName)
                ret = "AS5300AccountingView." + SchemaDef.FdAccountNumber;
            return ret;
        }

        public string FnSite( bool includeTableName = false)
        {
            string ret = SchemaDef.FdSite;
            if (includeTableName)
                ret = "AS5300AccountingView." + SchemaDef.FdSite;
            return ret;
        }

        /// <summary>
        /// FnBillingStartDate(true) yields "AS5300AccountingView.Billing_Start_Date"; no quoting or
        /// brackets are added around either part.
        /// </summary>
        public string FnBillingStartDate( bool includeTableName = false)
        {
            string ret = SchemaDef.FdBillingStartDate;
            if (includeTableName)
                ret = "AS5300AccountingView." + SchemaDef.FdBillingStartDate;
            return ret;
        }

        public string FnBillingEndDate( bool includeTableName = false)
        {
            string ret = SchemaDef.FdBillingEndDate;
            if (includeTableName)
                ret = "AS5300AccountingView." + SchemaDef.FdBillingEndDate;
            return ret;
        }

        public string FnSwitchName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdSwitchName;
            if (includeTableName)
                ret = "AS5300AccountingView." + SchemaDef.FdSwitchName;
            return ret;
        }

        public string FnDomain( bool includeTableName = false)
        {
            string ret = SchemaDef.FdDomain;
            if (includeTableName)
                ret = "AS5300AccountingView." + SchemaDef.FdDomain;
            return ret;
        }

        public string FnType( bool includeTableName = false)
        {
            string ret = SchemaDef.FdType;
            if (includeTableName)
                ret = "AS5300AccountingView." + SchemaDef.FdType;
            return ret;
        }

        public string FnFirstName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdFirstName;
            if (includeTableName)
                ret = "AS5300AccountingView." + SchemaDef.FdFirstName;
            return ret;
        }

        /// <summary>
        /// Like every method above, it starts from the bare constant and, when includeTableName is
        /// true, replaces it whole with the prefixed form instead of appending to it.
        /// </summary>
        public string FnLastName( bool includeTableName = false)
        {
            string ret = SchemaDef.FdLastName;
            if (includeTableName)
                ret = "AS5300AccountingView." + SchemaDef.FdLastName;
            return ret;
        }
    }
}
