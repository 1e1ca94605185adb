using System;
using System.Collections.Generic;
using System.Linq;

namespace Unique.Framework.DataMask.MaskType.UCE
{
    /// <summary>
    /// The mask types of the call data collection: each is a class of its own deriving from
    /// BaseUCEMaskItem.
    /// </summary>
    public static class MaskUCE
    {
        /// <summary>
        /// One item of every mask type (the concrete BaseUCEMaskItem classes of this assembly that
        /// have a parameterless constructor), ordered by key.
        /// </summary>
        public static List<BaseUCEMaskItem> BuildMaskList()
        {
            Type[] types;
            try
            {
                types = typeof(BaseUCEMaskItem).Assembly.GetTypes();
            }
            catch (System.Reflection.ReflectionTypeLoadException ex)
            {
                // Types whose dependencies are not at hand are skipped.
                types = ex.Types.Where(t => t != null).ToArray();
            }
            return types
                .Where(t => typeof(BaseUCEMaskItem).IsAssignableFrom(t) && !t.IsAbstract && t.GetConstructor(Type.EmptyTypes) != null)
                .Select(t => (BaseUCEMaskItem)Activator.CreateInstance(t))
                .OrderBy(m => m.Key, StringComparer.OrdinalIgnoreCase)
                .ToList();
        }
    }
}
