/*
 * Describes one table's schema in three forms. SchemaDef holds the column names as compile-time
 * constants. SchemaName returns the same names from instance methods, optionally prefixed with the
 * table name. DTOBasic is the row class, and its attributes bind each property to a column for two
 * mapping layers. Besides the key, a row holds nine nullable on/off flags and a byte AccountType.
 * Each column name is written out as a literal in SchemaDef, in SchemaName and in both Column
 * attributes, so renaming a column means changing all of them together, or the layers stop
 * agreeing.
 */
using Newtonsoft.Json;
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.BillingReportGenerationPreferenceSystem
{
    /// <summary>
    /// Const strings are inlined into the calling code at compile time, so if one of these values
    /// changes, callers in other assemblies keep the old text until they are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Must match the table name given in the attributes on DTOBasic and the string returned by
        /// SchemaName.TableOrViewName.
        /// </summary>
        public const string TableOrViewName = "BillingReportGenerationPreferenceSystem";
        public const string FdGUID = "GUID";
        public const string FdMailedReportPDFToFile = "Mailed_Report_PDF_To_File";
        public const string FdMailedReportPDFToPrinter = "Mailed_Report_PDF_To_Printer";
        public const string FdAccountSummaryXLS = "Account_Summary_XLS";
        public const string FdCallDetailXLS = "Call_Detail_XLS";
        public const string FdCallDetailTabDelimited = "Call_Detail_Tab_Delimited";
        public const string FdOneTimeChargesTabDelimited = "One_Time_Charges_Tab_Delimited";
        public const string FdRecurringChargesTabDelimited = "Recurring_Charges_Tab_Delimited";
        public const string FdReportToXml = "Report_To_Xml";
        public const string FdCombinedDetailXLS = "Combined_Detail_XLS";
        public const string FdAccountType = "AccountType";
    }
    /// <summary>
    /// Each method returns the bare column name by default and the table-qualified name when
    /// includeTableName is true. The qualified form is a fixed literal, not built from
    /// TableOrViewName, so a table rename must update every one of these strings.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "BillingReportGenerationPreferenceSystem";
        }

        /// <summary>
        /// Example: FnGUID() returns "GUID" and FnGUID(true) returns
        /// "BillingReportGenerationPreferenceSystem.GUID". Use the qualified form wherever another
        /// table in the same SQL statement also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var ret = "GUID";
            if (includeTableName)
            {
                ret = "BillingReportGenerationPreferenceSystem.GUID";
            }
            return ret;
        }

        public string FnMailedReportPDFToFile(bool includeTableName = false)
        {
            var ret = "Mailed_Report_PDF_To_File";
            if (includeTableName)
            {
                ret = "BillingReportGenerationPreferenceSystem.Mailed_Report_PDF_To_File";
            }
            return ret;
        }

        public string FnMailedReportPDFToPrinter(bool includeTableName = false)
        {
            var ret = "Mailed_Report_PDF_To_Printer";
            if (includeTableName)
            {
                ret = "BillingReportGenerationPreferenceSystem.Mailed_Report_PDF_To_Printer";
            }
            return ret;
        }

        public string FnAccountSummaryXLS(bool includeTableName = false)
        {
            var ret = "Account_Summary_XLS";
            if (includeTableName)
            {
                ret = "BillingReportGenerationPreferenceSystem.Account_Summary_XLS";
            }
            return ret;
        }

        public string FnCallDetailXLS(bool includeTableName = false)
        {
            var ret = "Call_Detail_XLS";
            if (includeTableName)
            {
                ret = "BillingReportGenerationPreferenceSystem.Call_Detail_XLS";
            }
            return ret;
        }

        public string FnCallDetailTabDelimited(bool includeTableName = false)
        {
            var ret = "Call_Detail_Tab_Delimited";
            if (includeTableName)
            {
                ret = "BillingReportGenerationPreferenceSystem.Call_Detail_Tab_Delimited";
            }
            return ret;
        }

        public string FnOneTimeChargesTabDelimited(bool includeTableName = false)
        {
            var ret = "One_Time_Charges_Tab_Delimited";
            if (includeTableName)
            {
                ret = "BillingReportGenerationPreferenceSystem.One_Time_Charges_Tab_Delimited";
            }
            return ret;
        }

        public string FnRecurringChargesTabDelimited(bool includeTableName = false)
        {
            var ret = "Recurring_Charges_Tab_Delimited";
            if (includeTableName)
            {
                ret = "BillingReportGenerationPreferenceSystem.Recurring_Charges_Tab_Delimited";
            }
            return ret;
        }

        public string FnReportToXml(bool includeTableName = false)
        {
            var ret = "Report_To_Xml";
            if (includeTableName)
            {
                ret = "BillingReportGenerationPreferenceSystem.Report_To_Xml";
            }
            return ret;
        }

        public string FnCombinedDetailXLS(bool includeTableName = false)
        {
            var ret = "Combined_Detail_XLS";
            if (includeTableName)
            {
                ret = "BillingReportGenerationPreferenceSystem.Combined_Detail_XLS";
            }
            return ret;
        }

        /// <summary>
        /// The database column is AccountType with no underscores, unlike most columns in this
        /// table, so the name cannot be derived by inserting underscores into the property name.
        /// </summary>
        public string FnAccountType(bool includeTableName = false)
        {
            var ret = "AccountType";
            if (includeTableName)
            {
                ret = "BillingReportGenerationPreferenceSystem.AccountType";
            }
            return ret;
        }
    }
    /// <summary>
    /// Row class for the table. Its primary key is the single GUID column, declared both by the
    /// class-level PrimaryKey attribute and by the PrimaryKey attribute on the GUID property, so
    /// both declarations must name the same column.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("BillingReportGenerationPreferenceSystem")]
    [Unique.Lib.NPoco.TableName("BillingReportGenerationPreferenceSystem")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, GUIDField
    {
        /// <summary>
        /// System.Guid is a value type, so a new DTOBasic holds Guid.Empty here until a key is
        /// assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        public System.Guid GUID { get; set; }
        /// <summary>
        /// Each flag is nullable and so has three states: null when no value is stored, or true, or
        /// false. Code that reads it as a plain bool has to decide how null is treated.
        /// </summary>
        [Unique.Lib.NPoco.Column("Mailed_Report_PDF_To_File")]
        [Unique.Utilities.DTO.Reflection.Column("Mailed_Report_PDF_To_File")]
        public System.Nullable<bool> MailedReportPDFToFile { get; set; }
        [Unique.Lib.NPoco.Column("Mailed_Report_PDF_To_Printer")]
        [Unique.Utilities.DTO.Reflection.Column("Mailed_Report_PDF_To_Printer")]
        public System.Nullable<bool> MailedReportPDFToPrinter { get; set; }
        [Unique.Lib.NPoco.Column("Account_Summary_XLS")]
        [Unique.Utilities.DTO.Reflection.Column("Account_Summary_XLS")]
        public System.Nullable<bool> AccountSummaryXLS { get; set; }
        [Unique.Lib.NPoco.Column("Call_Detail_XLS")]
        [Unique.Utilities.DTO.Reflection.Column("Call_Detail_XLS")]
        public System.Nullable<bool> CallDetailXLS { get; set; }
        [Unique.Lib.NPoco.Column("Call_Detail_Tab_Delimited")]
        [Unique.Utilities.DTO.Reflection.Column("Call_Detail_Tab_Delimited")]
        public System.Nullable<bool> CallDetailTabDelimited { get; set; }
        [Unique.Lib.NPoco.Column("One_Time_Charges_Tab_Delimited")]
        [Unique.Utilities.DTO.Reflection.Column("One_Time_Charges_Tab_Delimited")]
        public System.Nullable<bool> OneTimeChargesTabDelimited { get; set; }
        [Unique.Lib.NPoco.Column("Recurring_Charges_Tab_Delimited")]
        [Unique.Utilities.DTO.Reflection.Column("Recurring_Charges_Tab_Delimited")]
        public System.Nullable<bool> RecurringChargesTabDelimited { get; set; }
        [Unique.Lib.NPoco.Column("Report_To_Xml")]
        [Unique.Utilities.DTO.Reflection.Column("Report_To_Xml")]
        public System.Nullable<bool> ReportToXml { get; set; }
        [Unique.Lib.NPoco.Column("Combined_Detail_XLS")]
        [Unique.Utilities.DTO.Reflection.Column("Combined_Detail_XLS")]
        public System.Nullable<bool> CombinedDetailXLS { get; set; }
        /// <summary>
        /// Unlike the flags, this is a non-nullable byte, so it ranges from 0 to 255 and a fresh
        /// instance reads 0 rather than null.
        /// </summary>
        [Unique.Lib.NPoco.Column("AccountType")]
        [Unique.Utilities.DTO.Reflection.Column("AccountType")]
        public byte AccountType { get; set; }

        /// <summary>
        /// Returns a shallow copy made by MemberwiseClone. Every property here is a value type or a
        /// nullable value type, so changing the copy never alters the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
