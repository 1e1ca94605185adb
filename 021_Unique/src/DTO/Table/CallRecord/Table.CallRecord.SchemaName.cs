/*
 * Gives the CallRecord table's name and its column names as strings, in two forms. SchemaDef holds
 * them as compile-time constants. SchemaName returns them from instance methods that can prefix
 * the table name. Each Fn method starts from the bare column name and, when includeTableName is
 * true, prepends TableOrViewName() and a dot, so FnCost() yields "Cost" and FnCost(true) yields
 * "CallRecord.Cost". The two classes share no state and need no order of calls, but they hold the
 * same names as separate literals, so a renamed column must be changed in both.
 */
using System;
using System.Linq.Expressions;

using Unique.Lib.NPoco;

using Unique.Utilities.DTO.Reflection;

using Unique.DTO.Table.CallRecord;
using Unique.CoreBase;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.CallRecord
{
    /// <summary>
    /// Because these are const, they can be used as attribute arguments and switch labels, where a
    /// method result cannot. Each value is the exact database column spelling, not the C# member
    /// name, and each has a same-named Fn method in SchemaName returning the same text.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Bare table name with no schema prefix and no quoting. SchemaName.TableOrViewName()
        /// returns the same text from its own literal, not from this constant.
        /// </summary>
        public const string TableOrViewName = "CallRecord";
        public const string FdGUID = "GUID";
        public const string FdBACGUID = "BACGUID";
        public const string FdBASGUID = "BASGUID";
        public const string FdOrgGUID = "OrgGUID";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// The database names keep underscores that the constant names drop, so "Call_Date" cannot
        /// be rebuilt from FdCallDate by removing the prefix.
        /// </summary>
        public const string FdCallDate = "Call_Date";
        public const string FdExtension = "Extension";
        public const string FdCommercialNumber = "Commercial_Number";
        public const string FdCallType = "Call_Type";
        public const string FdAuthCode = "Auth_Code";
        public const string FdCountry = "Country";
        public const string FdState = "State";
        public const string FdCity = "City";
        public const string FdCalledNumber = "Called_Number";
        public const string FdTrunk = "Trunk";
        public const string FdCost = "Cost";
        /// <summary>
        /// Duration and Call_Duration are two distinct columns, as are Call_Date and Date_Called.
        /// The constants for one must not be used in place of the other.
        /// </summary>
        public const string FdDuration = "Duration";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdExtensionUpdated = "Extension_Updated";
        public const string FdForeignCurrency = "Foreign_Currency";
        public const string FdCellPhoneImported = "Cell_Phone_Imported";
        public const string FdVendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";
        public const string FdVendorMediaImportPrjFileGUID = "VendorMediaImportPrjFileGUID";
        public const string FdVendorMediaImportPrjGroupGUID = "VendorMediaImportPrjGroupGUID";
        public const string FdCallDuration = "Call_Duration";
        public const string FdMinutes = "Minutes";
        public const string FdYearMonth = "Year_Month";
        /// <summary>
        /// IsBilled has no underscore, while Is_Priced has one. Each constant follows its own
        /// column's spelling exactly, so no naming rule can be assumed across columns.
        /// </summary>
        public const string FdIsBilled = "IsBilled";
        public const string FdDateCalled = "Date_Called";
        public const string FdIsPriced = "Is_Priced";
        public const string FdSubscriberGUID = "SubscriberGUID";
        public const string FdBillingRunGUID = "BillingRunGUID";
        /// <summary>
        /// This is the last column name. Every constant above has a matching Fn method in
        /// SchemaName with identical text.
        /// </summary>
        public const string FdCustomerCodeGUID = "CustomerCodeGUID";
    }
}

namespace Unique.DTO.Table.CallRecord
{
    /// <summary>
    /// Instance methods let callers choose, on each call, between a bare column name and a
    /// table-qualified one. The class has no fields, so any instance, or a new one per use, gives
    /// the same results.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Every Fn method uses this as its prefix. It returns its own literal rather than
        /// SchemaDef.TableOrViewName, so the two texts have to be kept equal by hand.
        /// </summary>
        public string TableOrViewName()
        {
            return "CallRecord";
        }

        /// <summary>
        /// Each Fn method below uses the same pattern: start from the bare column name and qualify
        /// it only on request. FnGUID() gives "GUID", and FnGUID(true) gives "CallRecord.GUID".
        /// </summary>
        public string FnGUID(Boolean includeTableName = false)
        {
            string str = "GUID";
            // With the default false, the bare name is returned unchanged. Passing true is the
            // only way to get the qualified form.
            if (includeTableName)
            {
                // Joins the two parts with a single dot and puts no brackets or quotes around the
                // table part or the column part.
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnBACGUID(Boolean includeTableName = false)
        {
            string str = "BACGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnBASGUID(Boolean includeTableName = false)
        {
            string str = "BASGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnOrgGUID(Boolean includeTableName = false)
        {
            string str = "OrgGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnSiteGUID(Boolean includeTableName = false)
        {
            string str = "SiteGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnSwitchGUID(Boolean includeTableName = false)
        {
            string str = "SwitchGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        /// <summary>
        /// For example, FnCallDate(true) returns "CallRecord.Call_Date", keeping the underscore
        /// from the column name.
        /// </summary>
        public string FnCallDate(Boolean includeTableName = false)
        {
            string str = "Call_Date";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnExtension(Boolean includeTableName = false)
        {
            string str = "Extension";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCommercialNumber(Boolean includeTableName = false)
        {
            string str = "Commercial_Number";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCallType(Boolean includeTableName = false)
        {
            string str = "Call_Type";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnAuthCode(Boolean includeTableName = false)
        {
            string str = "Auth_Code";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCountry(Boolean includeTableName = false)
        {
            string str = "Country";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnState(Boolean includeTableName = false)
        {
            string str = "State";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCity(Boolean includeTableName = false)
        {
            string str = "City";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCalledNumber(Boolean includeTableName = false)
        {
            string str = "Called_Number";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnTrunk(Boolean includeTableName = false)
        {
            string str = "Trunk";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCost(Boolean includeTableName = false)
        {
            string str = "Cost";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        /// <summary>
        /// Names the Duration column, not Call_Duration. FnCallDuration returns the other one.
        /// </summary>
        public string FnDuration(Boolean includeTableName = false)
        {
            string str = "Duration";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnBilledHistoryGUID(Boolean includeTableName = false)
        {
            string str = "BilledHistoryGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnExtensionUpdated(Boolean includeTableName = false)
        {
            string str = "Extension_Updated";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnForeignCurrency(Boolean includeTableName = false)
        {
            string str = "Foreign_Currency";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnCellPhoneImported(Boolean includeTableName = false)
        {
            string str = "Cell_Phone_Imported";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnVendorMediaImportProjectGUID(Boolean includeTableName = false)
        {
            string str = "VendorMediaImportProjectGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnVendorMediaImportPrjFileGUID(Boolean includeTableName = false)
        {
            string str = "VendorMediaImportPrjFileGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnVendorMediaImportPrjGroupGUID(Boolean includeTableName = false)
        {
            string str = "VendorMediaImportPrjGroupGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        /// <summary>
        /// Names the Call_Duration column, which is separate from the column that FnDuration
        /// returns.
        /// </summary>
        public string FnCallDuration(Boolean includeTableName = false)
        {
            string str = "Call_Duration";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnMinutes(Boolean includeTableName = false)
        {
            string str = "Minutes";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnYearMonth(Boolean includeTableName = false)
        {
            string str = "Year_Month";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnIsBilled(Boolean includeTableName = false)
        {
            string str = "IsBilled";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        /// <summary>
        /// Names Date_Called, a different column from the Call_Date that FnCallDate returns.
        /// </summary>
        public string FnDateCalled(Boolean includeTableName = false)
        {
            string str = "Date_Called";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnIsPriced(Boolean includeTableName = false)
        {
            string str = "Is_Priced";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnSubscriberGUID(Boolean includeTableName = false)
        {
            string str = "SubscriberGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        public string FnBillingRunGUID(Boolean includeTableName = false)
        {
            string str = "BillingRunGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }

        /// <summary>
        /// This is the last Fn method. Its text matches SchemaDef.FdCustomerCodeGUID, just as each
        /// Fn method's text matches the Fd constant of the same name.
        /// </summary>
        public string FnCustomerCodeGUID(Boolean includeTableName = false)
        {
            string str = "CustomerCodeGUID";
            if (includeTableName)
            {
                str = TableOrViewName() + "." + str;
            }
            return str;
        }
    }
}
