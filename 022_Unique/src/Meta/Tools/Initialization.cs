/*
 * Fills an object's writable public properties with newly created values by reflection, replacing
 * whatever they held before.
 */
using System;
using System.Reflection;


namespace Unique.Meta.Tools
{
	public class Initialization
	{
        public static void ConstructChildProperties(object parentObject)
        {
            // Get all public properties of parent object
            var properties = parentObject.GetType().GetProperties();

            foreach (var prop in properties)
            {
                bool canInitialize = CanInitialize(prop);

                if (canInitialize)
                {
                    object newObject = Activator.CreateInstance(prop.PropertyType);
                    prop.SetValue(parentObject, newObject);
                }
            }
        }

        public static bool CanInitialize(PropertyInfo prop)
        {
            bool results;
            if (prop.CanWrite == false)
            {
                results = false;
            }
            else if (prop.PropertyType.IsValueType)
            {
                // Value types always qualify, and Activator.CreateInstance gives them their
                // default value, such as 0 for int.
                results = true;
            }
            else
            {
                // check for default constructor and proceed
                ConstructorInfo ctor = prop.PropertyType.GetConstructor(Type.EmptyTypes);
                // GetConstructor with Type.EmptyTypes finds only a public parameterless
                // constructor, so types without one, such as string, are left untouched.
                results = ctor != null;
            }

            return results;
        }
    }

}
