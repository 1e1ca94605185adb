/*
 * Int-backed identifiers for the cell styles an XLSX export applies, numbered 1 to 43. No member
 * is 0, so default(CellStyles) matches no style.
 */
namespace Unique.DataFile.XLSX.Export
{
    public enum CellStyles
    {
        Data            = 1,
        Header          = 2,
        /// <summary>
        /// Currency styles come in plain and Summary pairs, with foreign-currency versions at 5 and
        /// 6 and second summary variants at 17 and 18.
        /// </summary>
        Currency        = 3,
        CurrencySummary = 4,
        ForeignCurrency = 5,
        ForeignCurrencySummary = 6,
        /// <summary>
        /// Duration formats: hours and minutes at 7, hours, minutes and seconds at 10. Time at 31
        /// is a separate style.
        /// </summary>
        HHMMFormat      = 7,
        DateFormat      = 8,
        DecimalDigits   = 9,
        HHMMSSFormat    = 10,
        Bold            = 11,
        SubDouble       = 12,
        /// <summary>
        /// Styles 13 to 16, 19 and 20 are named for the Segoe UI font.
        /// </summary>
        SegoeUIHeader   = 13,
        StandardSegoeUI = 14,
        BoldSegoeUI     = 15,
        BorderStandardSegoeUI   = 16,
        CurrencySummary2        = 17,
        ForeignCurrencySummary2 = 18,
        SegoeUI_AR              = 19,
        TopBorderBoldSegoeUI = 20,
        WrappedText             = 21,
        Heading = 22,
        Heading_UserSpecified = 23,
        Heading_Text = 24,
        DataFile_HeadingRow = 25,
        HeaderSimple = 26,
        BoldAndUnderline = 27,
        NormalTopBorder = 28,
        TotalFormatCurrency = 29,
        IntegerCount = 30,
        Time = 31,
        CurrencySymbol = 32,
        CurrencySymbolSwitch = 33,
        /// <summary>
        /// The NonHardCoded pair stands apart from the plain CurrencySymbol styles at 32 and 33.
        /// </summary>
        CurrencySymbolNonHardCoded = 34,
        CurrencySymbolNonHardCodedForeign = 35,
        CurrencySymbolTopBorder = 36,
        CurrencyData = 37,
        TextWrap = 38,
        DataWrapBottom = 39,
        DataWrapSub = 40,
        Normal_Currency_ForeColor_Black = 41,
        ReportSubTotal_Currency_Blue = 42,
        ReportTotal_Currency_Black = 43

    }
}
