/*
 * Maps the CurrencyExchangeRateMain table and supplies name, copy, comparison and query helpers
 * for it. SchemaDef keeps the table and column names as constants. SchemaName returns those names,
 * optionally qualified with the table name. DTOBasic holds one row and is tagged for both the
 * project's reflection layer and NPoco. Compare matches two rows on all ten columns, and Query
 * pairs DTOBasic with SchemaName for the shared query code. A new column needs matching edits in
 * all four classes, or Compare and SchemaName will not account for it.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using static Unique.Utilities.Extensions;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CurrencyExchangeRateMain
{
    /// <summary>
    /// These constants supply the names that SchemaName returns. Each must equal the string in the
    /// corresponding DTOBasic Column attributes.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "CurrencyExchangeRateMain";
        public const string FdGUID = "GUID";
        public const string FdBillingCurrency = "Billing_Currency";
        public const string FdCurrencyCulture = "Currency_Culture";
        public const string FdCurrencySymbol = "Currency_Symbol";
        public const string FdDefaultConversionDirection = "Default_Conversion_Direction";
        public const string FdExchangeRateMiscellaneous1 = "Exchange_Rate_Miscellaneous_1";
        public const string FdExchangeRateMiscellaneous2 = "Exchange_Rate_Miscellaneous_2";
        public const string FdExchangeRateMiscellaneous3 = "Exchange_Rate_Miscellaneous_3";
        public const string FdExchangeRateMiscellaneous4 = "Exchange_Rate_Miscellaneous_4";
        public const string FdExchangeRateMiscellaneous5 = "Exchange_Rate_Miscellaneous_5";
    }

    /// <summary>
    /// With includeTableName true, each Fn method prefixes the table name and a dot, so
    /// FnCurrencySymbol(true) gives "CurrencyExchangeRateMain.Currency_Symbol" and
    /// FnCurrencySymbol() gives "Currency_Symbol".
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// This is a separate literal from SchemaDef.TableOrViewName, so both places must change
        /// together if the table is renamed.
        /// </summary>
        public string TableOrViewName()
        {
            return "CurrencyExchangeRateMain";
        }

        public string FnGUID(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdGUID;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnBillingCurrency(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdBillingCurrency;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnCurrencyCulture(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdCurrencyCulture;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnCurrencySymbol(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdCurrencySymbol;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        /// <summary>
        /// Like the other Fn methods, this concatenates without quoting, so the returned text is
        /// exactly the constant, optionally with the table name in front.
        /// </summary>
        public string FnDefaultConversionDirection(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdDefaultConversionDirection;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnExchangeRateMiscellaneous1(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdExchangeRateMiscellaneous1;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnExchangeRateMiscellaneous2(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdExchangeRateMiscellaneous2;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnExchangeRateMiscellaneous3(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdExchangeRateMiscellaneous3;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnExchangeRateMiscellaneous4(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdExchangeRateMiscellaneous4;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }

        public string FnExchangeRateMiscellaneous5(bool includeTableName = false)
        {
            var fieldName = SchemaDef.FdExchangeRateMiscellaneous5;
            if (includeTableName)
                fieldName = TableOrViewName() + "." + fieldName;
            return fieldName;
        }
    }

    /// <summary>
    /// ExplicitColumns tells NPoco to map only properties that carry its Column attribute. Each
    /// property therefore has both Column attributes, and they must name the same column.
    /// </summary>
    [Serializable]
    [TableOrView("CurrencyExchangeRateMain")]
    [TableName("CurrencyExchangeRateMain")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Column Fields
        /// <summary>
        /// The key property for both mappers. It defaults to Guid.Empty until it is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// The string columns default to null on a new instance and are compared as plain string
        /// values in Compare.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Billing_Currency")]
        [Unique.Lib.NPoco.Column("Billing_Currency")]
        public string BillingCurrency { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Currency_Culture")]
        [Unique.Lib.NPoco.Column("Currency_Culture")]
        public string CurrencyCulture { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Currency_Symbol")]
        [Unique.Lib.NPoco.Column("Currency_Symbol")]
        public string CurrencySymbol { get; set; }

        /// <summary>
        /// A non-nullable byte, so a new DTO holds 0 here until it is set, and a row always carries
        /// some value from 0 to 255. Unlike the nullable columns elsewhere, this property cannot
        /// represent a missing value.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Default_Conversion_Direction")]
        [Unique.Lib.NPoco.Column("Default_Conversion_Direction")]
        public byte DefaultConversionDirection { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Exchange_Rate_Miscellaneous_1")]
        [Unique.Lib.NPoco.Column("Exchange_Rate_Miscellaneous_1")]
        public string ExchangeRateMiscellaneous1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Exchange_Rate_Miscellaneous_2")]
        [Unique.Lib.NPoco.Column("Exchange_Rate_Miscellaneous_2")]
        public string ExchangeRateMiscellaneous2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Exchange_Rate_Miscellaneous_3")]
        [Unique.Lib.NPoco.Column("Exchange_Rate_Miscellaneous_3")]
        public string ExchangeRateMiscellaneous3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Exchange_Rate_Miscellaneous_4")]
        [Unique.Lib.NPoco.Column("Exchange_Rate_Miscellaneous_4")]
        public string ExchangeRateMiscellaneous4 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Exchange_Rate_Miscellaneous_5")]
        [Unique.Lib.NPoco.Column("Exchange_Rate_Miscellaneous_5")]
        public string ExchangeRateMiscellaneous5 { get; set; }
        #endregion

        #region Interface Implementations
        /// <summary>
        /// A shallow MemberwiseClone copy: the Guid and byte are copied by value and the strings
        /// share immutable references, so the result can be edited independently of the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        /// <summary>
        /// Walks the ten columns in declaration order and returns false at the first difference.
        /// Neither argument may be null, or the first property read throws NullReferenceException.
        /// String comparison is ordinal and case-sensitive, so "usd" and "USD" in BillingCurrency
        /// do not match. Two null strings match, but a null and an empty string do not.
        /// DefaultConversionDirection is a plain byte comparison, so 0 and 1 differ.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.BillingCurrency != second.BillingCurrency)
                return false;
            if (first.CurrencyCulture != second.CurrencyCulture)
                return false;
            if (first.CurrencySymbol != second.CurrencySymbol)
                return false;
            if (first.DefaultConversionDirection != second.DefaultConversionDirection)
                return false;
            if (first.ExchangeRateMiscellaneous1 != second.ExchangeRateMiscellaneous1)
                return false;
            if (first.ExchangeRateMiscellaneous2 != second.ExchangeRateMiscellaneous2)
                return false;
            if (first.ExchangeRateMiscellaneous3 != second.ExchangeRateMiscellaneous3)
                return false;
            if (first.ExchangeRateMiscellaneous4 != second.ExchangeRateMiscellaneous4)
                return false;
            if (first.ExchangeRateMiscellaneous5 != second.ExchangeRateMiscellaneous5)
                return false;
            return true;
        }
    }

    /// <summary>
    /// Gives this table the common query base. GetHelper returns a fresh InstanceTableQuery typed
    /// with DTOBasic and SchemaName on each call; nothing is cached.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
