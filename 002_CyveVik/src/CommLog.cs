/*
 * Declares two callback signatures for passing log text to a handler.
 */
namespace CyveVik
{
    public delegate void CommLog(string message);
    /// <summary>
    /// Callers may omit includeTime, which then defaults to true.
    /// </summary>
    public delegate void EventLog(string message, bool includeTime = true);
}
