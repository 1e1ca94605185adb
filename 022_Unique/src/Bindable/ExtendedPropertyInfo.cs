/*
 * Pairs a reflected property with the object that owns it, plus a hidden flag, position and column
 * name.
 */
using System.Reflection;

namespace Unique.Bindable
{
    public class ExtendedPropertyInfo
    {
        public object Parent { get; set; }
        public PropertyInfo Info { get; set; }
        public bool Hidden { get; set; }

        public float Position { get; set; }

        public string DbColumnName { get; set; }

        public object GetValue()
        {
            // Reads Info from Parent by reflection, so both must be set first.
            return Info.GetValue(Parent, null);
        }
    }
}
