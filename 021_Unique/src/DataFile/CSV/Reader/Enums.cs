namespace Unique.DataFile.CSV.Reader
{
    /// <summary>
    /// ParseError is 0, so it is the setting a default value selects.
    /// </summary>
    public enum MissingFieldAction
    {
        ParseError = 0,
        ReplaceByEmpty = 1,
        ReplaceByNull = 2
    }

    /// <summary>
    /// RaiseEvent is 0, so it is the action a default value selects.
    /// </summary>
    public enum ParseErrorAction
    {
        RaiseEvent = 0,
        AdvanceToNextLine = 1,
        ThrowException = 2
    }

    /// <summary>
    /// Defines how to manage unquoted and quoted fields
    /// </summary>
    /// <remarks>
    /// All = 3, QuotedOnly = 2, None = 0
    /// UnquotedOnly = 1,
    /// </remarks>
    [System.Flags]
    public enum ValueTrimmingOptions
    {
        /// <summary>
        /// No trimming is done
        /// </summary>
        None = 0,

        /// <summary>
        /// Only unquoted values will be trimmed
        /// </summary>
        UnquotedOnly = 1,

        /// <summary>
        /// Only quoted values will be trimmed
        /// </summary>
        QuotedOnly = 2,

        /// <summary>
        /// All values will be trimmed
        /// </summary>
        All = 3
    }
}
