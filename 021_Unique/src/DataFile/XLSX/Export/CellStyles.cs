namespace Unique.DataFile.XLSX.Export
{
    /// <summary>
    /// Numbering starts at 1, so 0 is not a defined style and default(CellStyles) matches no
    /// member.
    /// </summary>
    public enum CellStyles
    {
        Data            = 1,
        Header          = 2,
        Currency        = 3,
        CurrencySummary = 4,
        ForeignCurrency = 5,
        ForeignCurrencySummary = 6,
        HHMMFormat      = 7,
        DateFormat      = 8,
        DecimalDigits   = 9,
        HHMMSSFormat    = 10,
        Bold            = 11,
        SubDouble       = 12,
        SegoeUIHeader   = 13,
        StandardSegoeUI = 14,
        BoldSegoeUI     = 15,
        BorderStandardSegoeUI   = 16,
        CurrencySummary2        = 17,
        ForeignCurrencySummary2 = 18,
        SegoeUI_AR              = 19,
        TopBorderBoldSegoeUI = 20,
        WrappedText             = 21

    }
}
