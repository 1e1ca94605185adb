// MetaGenerated
namespace Unique.DTO.NonTable
{
    /// <summary>
    /// Non data structure members used for data transfer between API and application
    /// </summary>
    public class DataSync
    {
        /// <summary>
        /// A const is copied into calling assemblies at compile time, so rebuild them after
        /// changing it.
        /// </summary>
        public const string Include = "Include";
    }
}
