namespace Unique.Framework.StandardSets.Sync.Avaya
{
    /// <summary>
    /// Shared Avaya helpers.
    /// </summary>
    public static class AvayaStatic
    {
        /// <summary>The directory number of a SIP handle or login ("5551234@example.org" gives "5551234").</summary>
        public static string GetDnFromHandle(string handle)
        {
            if (string.IsNullOrEmpty(handle)) return handle;
            int at = handle.IndexOf('@');
            string dn = at >= 0 ? handle.Substring(0, at) : handle;
            return dn.StartsWith("sip:", System.StringComparison.OrdinalIgnoreCase) ? dn.Substring(4) : dn;
        }
    }
}
