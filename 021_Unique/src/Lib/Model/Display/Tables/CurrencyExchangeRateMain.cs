/*
 * Maps a CurrencyExchangeRateMain row: a key, billing currency text, culture and symbol strings, a
 * default direction code and five free miscellaneous strings. Every property setter writes its
 * backing field and then reports its column name through MarkColumnModified, which is inherited
 * from CairsDBRecord. The database does not generate the key, so the constructor fills it in
 * before anything else touches the object.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// AutoIncrement = false means the application must supply the GUID column. With
    /// ExplicitColumns, only members that carry a Column attribute take part in mapping.
    /// </summary>
    [Serializable]
    [TableName("CurrencyExchangeRateMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CurrencyExchangeRateMain : CairsDBRecord<CurrencyExchangeRateMain>
    {
        /// <summary>
        /// Runs on every construction. A value assigned afterwards through the GUID setter replaces
        /// the generated one.
        /// </summary>
        public CurrencyExchangeRateMain()
        {
            // Assigned through the property rather than the field, so even a brand-new object
            // already has GUID reported to MarkColumnModified.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Billing_Currency;
        [Column("Billing_Currency")]
        public string Billing_Currency
        {
            get { return _Billing_Currency; }
            set { _Billing_Currency = value; MarkColumnModified("Billing_Currency"); }
        }

        private string _Currency_Culture;
        [Column("Currency_Culture")]
        public string Currency_Culture
        {
            get { return _Currency_Culture; }
            set { _Currency_Culture = value; MarkColumnModified("Currency_Culture"); }
        }

        private string _Currency_Symbol;
        [Column("Currency_Symbol")]
        public string Currency_Symbol
        {
            get { return _Currency_Symbol; }
            set { _Currency_Symbol = value; MarkColumnModified("Currency_Symbol"); }
        }

        /// <summary>
        /// A byte code in the range 0 to 255. The setter passes it through without any range check.
        /// </summary>
        private byte _Default_Conversion_Direction;
        [Column("Default_Conversion_Direction")]
        public byte Default_Conversion_Direction
        {
            get { return _Default_Conversion_Direction; }
            set { _Default_Conversion_Direction = value; MarkColumnModified("Default_Conversion_Direction"); }
        }

        /// <summary>
        /// The five miscellaneous columns follow one pattern. Each may hold null, which is stored
        /// as is and still reported as modified.
        /// </summary>
        private string _Exchange_Rate_Miscellaneous_1;
        [Column("Exchange_Rate_Miscellaneous_1")]
        public string Exchange_Rate_Miscellaneous_1
        {
            get { return _Exchange_Rate_Miscellaneous_1; }
            set { _Exchange_Rate_Miscellaneous_1 = value; MarkColumnModified("Exchange_Rate_Miscellaneous_1"); }
        }

        private string _Exchange_Rate_Miscellaneous_2;
        [Column("Exchange_Rate_Miscellaneous_2")]
        public string Exchange_Rate_Miscellaneous_2
        {
            get { return _Exchange_Rate_Miscellaneous_2; }
            set { _Exchange_Rate_Miscellaneous_2 = value; MarkColumnModified("Exchange_Rate_Miscellaneous_2"); }
        }

        private string _Exchange_Rate_Miscellaneous_3;
        [Column("Exchange_Rate_Miscellaneous_3")]
        public string Exchange_Rate_Miscellaneous_3
        {
            get { return _Exchange_Rate_Miscellaneous_3; }
            set { _Exchange_Rate_Miscellaneous_3 = value; MarkColumnModified("Exchange_Rate_Miscellaneous_3"); }
        }

        private string _Exchange_Rate_Miscellaneous_4;
        [Column("Exchange_Rate_Miscellaneous_4")]
        public string Exchange_Rate_Miscellaneous_4
        {
            get { return _Exchange_Rate_Miscellaneous_4; }
            set { _Exchange_Rate_Miscellaneous_4 = value; MarkColumnModified("Exchange_Rate_Miscellaneous_4"); }
        }

        private string _Exchange_Rate_Miscellaneous_5;
        [Column("Exchange_Rate_Miscellaneous_5")]
        public string Exchange_Rate_Miscellaneous_5
        {
            get { return _Exchange_Rate_Miscellaneous_5; }
            set { _Exchange_Rate_Miscellaneous_5 = value; MarkColumnModified("Exchange_Rate_Miscellaneous_5"); }
        }
    }
}
