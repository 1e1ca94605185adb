/*
 * Defines the CurrencyExchangeRateMain name and ten field-name constants, which Fields repeats in
 * declaration order. Its five Exchange_Rate_Miscellaneous entries are numbered 1 to 5 and fill
 * indexes 5 to 9 of Fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CurrencyExchangeRateMain
    {
        public const string TableName = "CurrencyExchangeRateMain";

        /// <summary>
        /// Neither list is derived from the other, so adding a sixth miscellaneous field needs a
        /// new constant in Field and a new entry here.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.Billing_Currency
            ,Field.Currency_Culture
            ,Field.Currency_Symbol
            ,Field.Default_Conversion_Direction
            ,Field.Exchange_Rate_Miscellaneous_1
            ,Field.Exchange_Rate_Miscellaneous_2
            ,Field.Exchange_Rate_Miscellaneous_3
            ,Field.Exchange_Rate_Miscellaneous_4
            ,Field.Exchange_Rate_Miscellaneous_5
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Billing_Currency = "Billing_Currency";
            public const string Currency_Culture = "Currency_Culture";
            public const string Currency_Symbol = "Currency_Symbol";
            /// <summary>
            /// Only the default direction is held here; CurrencyExchangeRateDetail has its own
            /// Conversion_Direction entry.
            /// </summary>
            public const string Default_Conversion_Direction = "Default_Conversion_Direction";
            public const string Exchange_Rate_Miscellaneous_1 = "Exchange_Rate_Miscellaneous_1";
            public const string Exchange_Rate_Miscellaneous_2 = "Exchange_Rate_Miscellaneous_2";
            public const string Exchange_Rate_Miscellaneous_3 = "Exchange_Rate_Miscellaneous_3";
            public const string Exchange_Rate_Miscellaneous_4 = "Exchange_Rate_Miscellaneous_4";
            public const string Exchange_Rate_Miscellaneous_5 = "Exchange_Rate_Miscellaneous_5";
        }
        
    }
}
