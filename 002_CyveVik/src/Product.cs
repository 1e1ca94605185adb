namespace CyveVik
{
    /// <summary>
    /// The product's version, the one the database's Version table records (016 Schema.Version.VersionNumber).
    /// </summary>
    public static class Product
    {
        public const string Version = "4.0.14.22409";
    }
}
