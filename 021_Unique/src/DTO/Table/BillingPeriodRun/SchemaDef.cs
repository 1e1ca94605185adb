/*
 * Holds the BillingPeriodRun table name and all twenty-four column names as constants, which the
 * DTOBasic attributes read at compile time. SchemaName exposes each one through an instance method
 * for code that composes queries. Each method starts from the bare column name and adds the table
 * name and a dot only when includeTableName is true, so FnCommitDate() gives "Commit_Date" and
 * FnCommitDate(true) gives "BillingPeriodRun.Commit_Date". No quoting, escaping or alias is added,
 * so callers must supply whatever their SQL needs. SchemaName holds no state, so one instance can
 * be shared or a new one made for each use.
 */
using static Unique.Utilities.Extensions;

namespace Unique.DTO.Table.BillingPeriodRun {
    #region SchemaDef 
    public class SchemaDef {

        /// <summary>
        /// Serves both as the mapped table name and as the prefix in every qualified column name
        /// below.
        /// </summary>
        public const string TableOrViewName = "BillingPeriodRun";
        
        public const string FdGUID = "GUID";
        /// <summary>
        /// The column names do not follow one style. This one, VendorInvoiceGUID and
        /// BillingRunHasErrors match their property names, while most others add underscores, so
        /// always take names from here and not from property names.
        /// </summary>
        public const string FdBillingPeriodGUID = "BillingPeriodGUID";
        public const string FdBillingRunType = "Billing_Run_Type";
        public const string FdCreationDate = "Creation_Date";
        public const string FdCompletionDate = "Completion_Date";
        public const string FdCommitDate = "Commit_Date";
        public const string FdReleaseDate = "Release_Date";
        public const string FdFinalizeDate = "Finalize_Date";
        public const string FdVendorInvoiceGUID = "VendorInvoiceGUID";
        public const string FdEffectiveDateForExchangeRate = "Effective_Date_For_Exchange_Rate";
        /// <summary>
        /// Separate from Effective_Date_For_Exchange_Rate above; each maps its own DateTime?
        /// property.
        /// </summary>
        public const string FdExchangeRateAppliedDate = "Exchange_Rate_Applied_Date";
        public const string FdBillToDefaultAccount = "Bill_To_Default_Account";
        public const string FdBillingRunHasErrors = "BillingRunHasErrors";
        /// <summary>
        /// The Misc columns put an underscore before the digit, so the property BillingRunMisc1
        /// maps to "Billing_Run_Misc_1".
        /// </summary>
        public const string FdBillingRunMisc1 = "Billing_Run_Misc_1";
        public const string FdBillingRunMisc2 = "Billing_Run_Misc_2";
        public const string FdBillingRunMisc3 = "Billing_Run_Misc_3";
        public const string FdBillingRunMisc4 = "Billing_Run_Misc_4";
        public const string FdBillingRunMisc5 = "Billing_Run_Misc_5";
        public const string FdBillingRunMisc6 = "Billing_Run_Misc_6";
        public const string FdBillingRunMisc7 = "Billing_Run_Misc_7";
        public const string FdBillingRunMisc8 = "Billing_Run_Misc_8";
        public const string FdBillingRunMisc9 = "Billing_Run_Misc_9";
        public const string FdBillingRunMisc10 = "Billing_Run_Misc_10";
        public const string FdGlobalReportProcessDate = "Global_Report_Process_Date";

    }
    #endregion SchemaDef 

    #region SchemaName
    public class SchemaName {

        /// <summary>
        /// Returns the unqualified table name, the same string every Fn method uses as its prefix.
        /// </summary>
        public string TableOrViewName() {
            return SchemaDef.TableOrViewName;
        }

        
        /// <summary>
        /// Returns "GUID", or "BillingPeriodRun.GUID" when includeTableName is true; the default of
        /// false keeps the name unqualified.
        /// </summary>
        public string FnGUID(bool includeTableName=false) {
            string name = SchemaDef.FdGUID;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        /// <summary>
        /// Returns "BillingPeriodGUID" or "BillingPeriodRun.BillingPeriodGUID"; the qualified form
        /// matters when a joined table has a column with the same name.
        /// </summary>
        public string FnBillingPeriodGUID(bool includeTableName=false) {
            string name = SchemaDef.FdBillingPeriodGUID;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        /// <summary>
        /// Returns "Billing_Run_Type" or "BillingPeriodRun.Billing_Run_Type"; the mapped property
        /// BillingRunType is a byte.
        /// </summary>
        public string FnBillingRunType(bool includeTableName=false) {
            string name = SchemaDef.FdBillingRunType;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnCreationDate(bool includeTableName=false) {
            string name = SchemaDef.FdCreationDate;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        /// <summary>
        /// Returns "Completion_Date" or "BillingPeriodRun.Completion_Date"; the mapped property is
        /// nullable, so in SQL an equality filter on it does not match rows holding null.
        /// </summary>
        public string FnCompletionDate(bool includeTableName=false) {
            string name = SchemaDef.FdCompletionDate;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        /// <summary>
        /// Returns "Commit_Date" or "BillingPeriodRun.Commit_Date".
        /// </summary>
        public string FnCommitDate(bool includeTableName=false) {
            string name = SchemaDef.FdCommitDate;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnReleaseDate(bool includeTableName=false) {
            string name = SchemaDef.FdReleaseDate;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnFinalizeDate(bool includeTableName=false) {
            string name = SchemaDef.FdFinalizeDate;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        /// <summary>
        /// Returns "VendorInvoiceGUID", which matches the property name, or
        /// "BillingPeriodRun.VendorInvoiceGUID" when qualified.
        /// </summary>
        public string FnVendorInvoiceGUID(bool includeTableName=false) {
            string name = SchemaDef.FdVendorInvoiceGUID;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        /// <summary>
        /// Returns "Effective_Date_For_Exchange_Rate" or
        /// "BillingPeriodRun.Effective_Date_For_Exchange_Rate".
        /// </summary>
        public string FnEffectiveDateForExchangeRate(bool includeTableName=false) {
            string name = SchemaDef.FdEffectiveDateForExchangeRate;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnExchangeRateAppliedDate(bool includeTableName=false) {
            string name = SchemaDef.FdExchangeRateAppliedDate;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        /// <summary>
        /// Returns "Bill_To_Default_Account" or "BillingPeriodRun.Bill_To_Default_Account"; the
        /// mapped bool? allows null besides true and false.
        /// </summary>
        public string FnBillToDefaultAccount(bool includeTableName=false) {
            string name = SchemaDef.FdBillToDefaultAccount;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        /// <summary>
        /// Returns "BillingRunHasErrors", unchanged from the property name, or
        /// "BillingPeriodRun.BillingRunHasErrors" when qualified.
        /// </summary>
        public string FnBillingRunHasErrors(bool includeTableName=false) {
            string name = SchemaDef.FdBillingRunHasErrors;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        /// <summary>
        /// Returns "Billing_Run_Misc_1" or "BillingPeriodRun.Billing_Run_Misc_1"; the nine methods
        /// after it follow the same pattern for Misc 2 to 10.
        /// </summary>
        public string FnBillingRunMisc1(bool includeTableName=false) {
            string name = SchemaDef.FdBillingRunMisc1;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnBillingRunMisc2(bool includeTableName=false) {
            string name = SchemaDef.FdBillingRunMisc2;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnBillingRunMisc3(bool includeTableName=false) {
            string name = SchemaDef.FdBillingRunMisc3;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnBillingRunMisc4(bool includeTableName=false) {
            string name = SchemaDef.FdBillingRunMisc4;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnBillingRunMisc5(bool includeTableName=false) {
            string name = SchemaDef.FdBillingRunMisc5;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnBillingRunMisc6(bool includeTableName=false) {
            string name = SchemaDef.FdBillingRunMisc6;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnBillingRunMisc7(bool includeTableName=false) {
            string name = SchemaDef.FdBillingRunMisc7;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnBillingRunMisc8(bool includeTableName=false) {
            string name = SchemaDef.FdBillingRunMisc8;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        public string FnBillingRunMisc9(bool includeTableName=false) {
            string name = SchemaDef.FdBillingRunMisc9;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        /// <summary>
        /// The two-digit suffix gives "Billing_Run_Misc_10", or
        /// "BillingPeriodRun.Billing_Run_Misc_10" when qualified.
        /// </summary>
        public string FnBillingRunMisc10(bool includeTableName=false) {
            string name = SchemaDef.FdBillingRunMisc10;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }
        
        /// <summary>
        /// The last of the listed columns; returns "Global_Report_Process_Date" or
        /// "BillingPeriodRun.Global_Report_Process_Date".
        /// </summary>
        public string FnGlobalReportProcessDate(bool includeTableName=false) {
            string name = SchemaDef.FdGlobalReportProcessDate;
            if (includeTableName) {
                 name = SchemaDef.TableOrViewName + "." + name;
            }
            return name;
        }

    }
    #endregion SchemaName
}
