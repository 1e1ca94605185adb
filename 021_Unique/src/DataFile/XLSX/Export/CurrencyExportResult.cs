namespace Unique.DataFile.XLSX.Export
{
    /// <summary>
    /// The value an exporter writes for a currency column. FormatAsCurrency starts True; an
    /// exporter that turns the value into a count or a duration text sets it False, and the value
    /// is then written as it is instead of as a currency number.
    /// </summary>
    public class CurrencyExportResult
    {
        public CurrencyExportResult(object value)
        {
            Value = value;
            FormatAsCurrency = true;
        }

        public object Value { get; set; }
        public bool FormatAsCurrency { get; set; }
    }
}
