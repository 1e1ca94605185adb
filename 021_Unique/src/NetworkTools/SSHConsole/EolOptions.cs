namespace Unique.NetworkTools.SSHConsole
{
    /// <summary>
    /// The line ending sent after each command: CR, LF, LF CR, CR LF or nothing.
    /// </summary>
    public enum EolOptions
    {
        Char13,
        Char10,
        Char1013,
        Char1310,
        None,
        CRLF = Char1310
    }
}
