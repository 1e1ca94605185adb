/*
 * Maps a view of bill delivery details: account number and type, mail and e-mail delivery
 * preferences, the bill period, mailed, e-mailed and copied dates, the last delivery attempt,
 * billed, completion and due dates, fiscal year and zip code. SchemaDef holds the names as
 * constants, and SchemaName returns them bare or prefixed with the view name. DTOBasic maps one
 * row through NPoco attributes built from those constants and also implements GUIDField. Query
 * binds the shared query base to that DTO.
 */
namespace Unique.DTO.View.BillsByDeliveryMethod
{
    using System;
    using System.Data.SqlClient;
    using Unique.Lib.NPoco;
    using Unique.CoreBase.DTO;
    using Unique.Lib;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Reflection = Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Seventeen column constants plus the view name. The attributes on DTOBasic and the SchemaName
    /// builders both read them, so a rename here reaches both.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BillsByDeliveryMethod";
        /// <summary>
        /// GUID and BilledHistoryGUID are separate columns, so FnGUID and FnBilledHistoryGUID
        /// return different names and map to different properties.
        /// </summary>
        public const string FdGUID = "GUID";
        public const string FdBilledHistoryGUID = "BilledHistoryGUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdAccountType = "Account_Type";
        public const string FdMailDeliveryPreference = "Mail_Delivery_Preference";
        /// <summary>
        /// The capital M in EMail is kept alike in the column, the constant, the builder and the
        /// property.
        /// </summary>
        public const string FdEMailDeliveryPreference = "EMail_Delivery_Preference";
        public const string FdBillFromDate = "Bill_From_Date";
        public const string FdBillToDate = "Bill_To_Date";
        public const string FdDateMailed = "Date_Mailed";
        public const string FdDateEMailed = "Date_EMailed";
        public const string FdDateCopied = "Date_Copied";
        public const string FdLastDeliveryAttemptDate = "Last_Delivery_Attempt_Date";
        public const string FdBilledDate = "Billed_Date";
        public const string FdFiscalYear = "Fiscal_Year";
        public const string FdCompletionTime = "Completion_Time";
        public const string FdDueDate = "Due_Date";
        public const string FdZipCode = "Zip_Code";
    }

    /// <summary>
    /// One builder per column constant. Each returns the bare name or, when includeTableName is
    /// true, the name prefixed with BillsByDeliveryMethod and a dot, without any quoting.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// FnGUID(true) yields BillsByDeliveryMethod.GUID.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnBilledHistoryGUID(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBilledHistoryGUID;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnAccountNumber(bool includeTableName = false)
        {
            string ret = SchemaDef.FdAccountNumber;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnAccountType(bool includeTableName = false)
        {
            string ret = SchemaDef.FdAccountType;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnMailDeliveryPreference(bool includeTableName = false)
        {
            string ret = SchemaDef.FdMailDeliveryPreference;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnEMailDeliveryPreference(bool includeTableName = false)
        {
            string ret = SchemaDef.FdEMailDeliveryPreference;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnBillFromDate(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBillFromDate;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnBillToDate(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBillToDate;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnDateMailed(bool includeTableName = false)
        {
            string ret = SchemaDef.FdDateMailed;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnDateEMailed(bool includeTableName = false)
        {
            string ret = SchemaDef.FdDateEMailed;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnDateCopied(bool includeTableName = false)
        {
            string ret = SchemaDef.FdDateCopied;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnLastDeliveryAttemptDate(bool includeTableName = false)
        {
            string ret = SchemaDef.FdLastDeliveryAttemptDate;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnBilledDate(bool includeTableName = false)
        {
            string ret = SchemaDef.FdBilledDate;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnFiscalYear(bool includeTableName = false)
        {
            string ret = SchemaDef.FdFiscalYear;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnCompletionTime(bool includeTableName = false)
        {
            string ret = SchemaDef.FdCompletionTime;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnDueDate(bool includeTableName = false)
        {
            string ret = SchemaDef.FdDueDate;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
        public string FnZipCode(bool includeTableName = false)
        {
            string ret = SchemaDef.FdZipCode;
            if (includeTableName)
            {
                ret = SchemaDef.TableOrViewName + "." + ret;
            }
            return ret;
        }
    }

    /// <summary>
    /// Row of the delivery view. Besides IDTOBase it implements GUIDField, so code typed to that
    /// interface can take these rows. [ExplicitColumns] limits NPoco to the seventeen [Column]
    /// properties below.
    /// </summary>
    [Serializable]
    [Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        [Column(SchemaDef.FdGUID)]
        [Reflection.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(SchemaDef.FdBilledHistoryGUID)]
        [Reflection.Column(SchemaDef.FdBilledHistoryGUID)]
        public Guid BilledHistoryGUID { get; set; }

        [Column(SchemaDef.FdAccountNumber)]
        [Reflection.Column(SchemaDef.FdAccountNumber)]
        public string AccountNumber { get; set; }

        /// <summary>
        /// AccountType and the two delivery preferences are stored as raw byte codes from 0 to 255.
        /// This class gives them no meaning and no enum.
        /// </summary>
        [Column(SchemaDef.FdAccountType)]
        [Reflection.Column(SchemaDef.FdAccountType)]
        public byte AccountType { get; set; }

        [Column(SchemaDef.FdMailDeliveryPreference)]
        [Reflection.Column(SchemaDef.FdMailDeliveryPreference)]
        public byte MailDeliveryPreference { get; set; }

        [Column(SchemaDef.FdEMailDeliveryPreference)]
        [Reflection.Column(SchemaDef.FdEMailDeliveryPreference)]
        public byte EMailDeliveryPreference { get; set; }

        /// <summary>
        /// The bill period dates are non-nullable, so every DTO carries both.
        /// </summary>
        [Column(SchemaDef.FdBillFromDate)]
        [Reflection.Column(SchemaDef.FdBillFromDate)]
        public DateTime BillFromDate { get; set; }

        [Column(SchemaDef.FdBillToDate)]
        [Reflection.Column(SchemaDef.FdBillToDate)]
        public DateTime BillToDate { get; set; }

        /// <summary>
        /// The mailed, e-mailed, copied and last-attempt dates are nullable, so null can mark a
        /// delivery step with no date. The billed and due dates are plain DateTime and always hold
        /// a value.
        /// </summary>
        [Column(SchemaDef.FdDateMailed)]
        [Reflection.Column(SchemaDef.FdDateMailed)]
        public  DateTime? DateMailed { get; set; }

        [Column(SchemaDef.FdDateEMailed)]
        [Reflection.Column(SchemaDef.FdDateEMailed)]
        public DateTime? DateEMailed { get; set; }

        [Column(SchemaDef.FdDateCopied)]
        [Reflection.Column(SchemaDef.FdDateCopied)]
        public DateTime? DateCopied { get; set; }

        [Column(SchemaDef.FdLastDeliveryAttemptDate)]
        [Reflection.Column(SchemaDef.FdLastDeliveryAttemptDate)]
        public DateTime? LastDeliveryAttemptDate { get; set; }

        [Column(SchemaDef.FdBilledDate)]
        [Reflection.Column(SchemaDef.FdBilledDate)]
        public DateTime BilledDate { get; set; }

        /// <summary>
        /// A string, so comparing or sorting fiscal years in code is textual.
        /// </summary>
        [Column(SchemaDef.FdFiscalYear)]
        [Reflection.Column(SchemaDef.FdFiscalYear)]
        public string FiscalYear { get; set; }

        /// <summary>
        /// Nullable like the delivery dates, so it may be null.
        /// </summary>
        [Column(SchemaDef.FdCompletionTime)]
        [Reflection.Column(SchemaDef.FdCompletionTime)]
        public DateTime? CompletionTime { get; set; }

        [Column(SchemaDef.FdDueDate)]
        [Reflection.Column(SchemaDef.FdDueDate)]
        public DateTime DueDate { get; set; }

        /// <summary>
        /// A string rather than a number, so leading zeros and any non-digit characters are kept as
        /// they arrive.
        /// </summary>
        [Column(SchemaDef.FdZipCode)]
        [Reflection.Column(SchemaDef.FdZipCode)]
        public string ZipCode { get; set; }

        /// <summary>
        /// Shallow copy. Every field is a value type, a nullable value type or a string, so the
        /// clone shares no mutable state.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Query base bound to this DTOBasic with no additions.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }
}
