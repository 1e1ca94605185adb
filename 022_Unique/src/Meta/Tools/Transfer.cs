using System.Collections.Generic;
using System.Reflection;

namespace Unique.Meta.Tools
{
    public class Transfer
    {
        private static Dictionary<string, PropertyInfo> IndexProperties(PropertyInfo[] lstProp)
        {
            Dictionary<string, PropertyInfo> results = new Dictionary<string, PropertyInfo>();
            foreach (var prop in lstProp)
            {
                results[prop.Name] = prop;
            }
            return results;
        }

        /// <summary>
        /// determines if the source object contains properties that can update the destination object
        /// works for strings and for objects that can be constructed.
        /// </summary>
        /// <param name="prop"></param>
        /// <returns></returns>
        private static bool CanUpdatePropertyValue(PropertyInfo prop)
        {
            if (prop.PropertyType == typeof(string))
            {
                return true;
            }
            // must be constructed or the destination object has uninitialized data
            return Initialization.CanInitialize(prop);
        }

        /// <summary>
        /// feed in a source of data (client layout UI object) and a destination to be saved to DB (server metadata layout object)
        /// </summary>
        /// <param name="source"></param>
        /// <param name="destination"></param>
        public static void CopyPropertyValues(object source, object destination, bool skipEmptyValues = false)
        {
            var sourceProperties = source.GetType().GetProperties();
            var targetProps = IndexProperties(destination.GetType().GetProperties());

            foreach (var sourceProp in sourceProperties)
            {
                bool isNew = CanUpdatePropertyValue(sourceProp);
                if (isNew == false)
                {
                    continue;
                }
                PropertyInfo targetProp;
                if (targetProps.TryGetValue(sourceProp.Name, out targetProp) == false)
                {
                    continue;
                }
                object newVal = sourceProp.GetValue(source, null);

                if (targetProp.PropertyType == sourceProp.PropertyType)
                {
                    if(skipEmptyValues)
                    {
                        if (newVal == null)
                        {
                            continue;
                        }
                        if(targetProp.PropertyType == typeof(string))
                        {
                            if(string.IsNullOrEmpty(newVal != null ? newVal.ToString() : null))
                            {
                                continue;
                            }
                        }
                    }
                    targetProp.SetValue(destination, newVal, null);
                }

            }
        }
    }
}
