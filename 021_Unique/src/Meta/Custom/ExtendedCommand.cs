using Unique.Meta.Package.Data;

namespace Unique.Meta.Custom
{
    /// <summary>
    /// Subclasses return a MetaSet built from caller-supplied arguments.
    /// </summary>
    public abstract class ExtendedCommand
    {
        /// <summary>
        /// Provide data that is retrieved by an Extended Command.
        /// </summary>
        public abstract MetaSet GetCustomData(object extendedArgs);
    }
}
