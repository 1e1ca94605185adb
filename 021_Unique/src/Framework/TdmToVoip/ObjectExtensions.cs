using System;
using Unique.Utilities;

namespace Unique.Framework.TdmToVoip
{
    /// <summary>
    /// Reads model-state values the way the rest of the product does (GuidHelper), in the
    /// extension form the TDM to VoIP project code calls. Internal, so no VB project binds to it.
    /// </summary>
    internal static class ObjectExtensions
    {
        internal static Guid ObjectToGuid(this object value)
        {
            return GuidHelper.ObjectToGuid(value);
        }
    }
}
