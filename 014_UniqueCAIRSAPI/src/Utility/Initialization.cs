/*
 * Uses reflection to give each qualifying public property of an object a fresh instance of its
 * type, replacing any existing value. CanInitialize decides which properties qualify, and Transfer
 * reuses it to choose which properties it copies.
 */
using System;
using System.Reflection;
using System.Security;

namespace Unique.CAIRS.API.Utility
{
    public class Initialization
    {
        public static void ConstructChildProperties(object parentObject)
        {
            System.Reflection.PropertyInfo[] lstProp = parentObject.GetType().GetProperties();

            foreach (System.Reflection.PropertyInfo prop in lstProp)
            {
                bool canInitialize = CanInitialize(prop);

                if (canInitialize == true)
                {
                    // A value type gets its default, such as 0 or Guid.Empty, a Nullable property
                    // gets null, and a class gets a new object from its parameterless constructor.
                    object child = Activator.CreateInstance(prop.PropertyType);
                    prop.SetValue(parentObject, child, null);
                }
            }
        }
        public static bool CanInitialize(System.Reflection.PropertyInfo prop)
        {
            if (prop.CanWrite == false)
            {
                return false;
            }
            else if (prop.PropertyType.IsValueType == true) // for example: Guid, int, bool, etc...
            {
                return true;
            }
            else
            {
                // Get the default parameter-less constructor criteria...
                var ci = prop.PropertyType.GetConstructor(Type.EmptyTypes);

                // Type.EmptyTypes matches only a public parameterless constructor, so string and
                // array properties return false and keep their values.
                return ci != null;
            }
        }
    }
}
