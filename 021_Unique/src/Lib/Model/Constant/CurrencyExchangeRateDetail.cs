/*
 * Holds the CurrencyExchangeRateDetail name and five field-name constants, with Fields listing
 * them in declaration order.
 */
namespace Unique.Lib.Model.Constant
{
    public static class CurrencyExchangeRateDetail
    {
        public const string TableName = "CurrencyExchangeRateDetail";

        public static readonly string[] Fields = new string[]
        {
            Field.GUID
            ,Field.CurrencyExchangeRateMainGUID
            ,Field.Exchange_Rate
            ,Field.Starting_Date
            ,Field.Conversion_Direction
        };
        public static class Field
        {
            public const string GUID = "GUID";
            /// <summary>
            /// CurrencyExchangeRateMainGUID is the CurrencyExchangeRateMain class name with GUID
            /// appended, and Conversion_Direction pairs with Default_Conversion_Direction in that
            /// class.
            /// </summary>
            public const string CurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
            public const string Exchange_Rate = "Exchange_Rate";
            public const string Starting_Date = "Starting_Date";
            public const string Conversion_Direction = "Conversion_Direction";
        }
        
    }
}
