/*
 * Supplies the CurrencyExchangeRateType name and three field names, listed in declaration order by
 * Fields.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CurrencyExchangeRateType
    {
        public const string TableName = "CurrencyExchangeRateType";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.Exchange_Rate_Type
            ,Field.DefaultCurrencyExchangeRateMainGUID
        };
        public static class Field
        {
            public const string GUID = "GUID";
            public const string Exchange_Rate_Type = "Exchange_Rate_Type";
            /// <summary>
            /// DefaultCurrencyExchangeRateMainGUID is the CurrencyExchangeRateMain class name
            /// placed between Default and GUID.
            /// </summary>
            public const string DefaultCurrencyExchangeRateMainGUID = "DefaultCurrencyExchangeRateMainGUID";
        }
        
    }
}
