/*
 * Copies property values by name between objects that may be of different types, using reflection.
 * Same-typed values are assigned directly, and KeyValueField properties are bridged to and from
 * plain Guid or string properties. A source property is used only if it is a string or passes
 * Initialization.CanInitialize, so read-only source properties are never copied.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using Unique.CAIRS.API.ModelBase;
using Unique.Utilities;

namespace Unique.CAIRS.API.Utility
{
    public class Transfer
    {
        private static Dictionary<string, PropertyInfo> IndexProperties(System.Reflection.PropertyInfo[] lstProp)
        {
            Dictionary<string, System.Reflection.PropertyInfo> dictProp = new Dictionary<string, PropertyInfo>();

            foreach (System.Reflection.PropertyInfo prop in lstProp)
            {
                // The indexer assigns rather than adds, so a repeated name keeps the last property
                // instead of throwing.
                dictProp[prop.Name] = prop;
            }
            return dictProp;
        }

        private static bool CanUpdatePropertyValue(PropertyInfo prop)
        {
            // the core problem is determining which properties we can overwrite...
            // any primitive, including strings...
            if (prop.PropertyType == typeof(string))
            {
                // string has no parameterless constructor, so CanInitialize alone would reject it.
                return true;
            }
            else
            {
                return Initialization.CanInitialize(prop);
            }
        }

        public static void CopyPropertyValues(object source, object destination)
        {
            System.Reflection.PropertyInfo[] srcProp = source.GetType().GetProperties();

            Dictionary<string, PropertyInfo> dictDest = IndexProperties(destination.GetType().GetProperties());

            foreach (PropertyInfo srcProperty in srcProp)
            {
                if (CanUpdatePropertyValue(srcProperty) == false) continue;

                PropertyInfo dstProperty;

                if (dictDest.TryGetValue(srcProperty.Name, out dstProperty) == false) continue;

                object objSrcValue = srcProperty.GetValue(source, null);

                object objDstValue = dstProperty.GetValue(destination, null);

                // Special cases for KeyValue...

                if (dstProperty.PropertyType == typeof(KeyValueField))
                {
                    // The destination pair is updated in place, so it must already be non-null.
                    KeyValueField kvPath = (KeyValueField)objDstValue;

                    if (srcProperty.PropertyType == typeof(Guid) || srcProperty.PropertyType == typeof(Guid?))
                    {
                        Guid guid = GuidHelper.ObjectToGuid(objSrcValue);

                        // Only a changed key clears Value, because the old text no longer belongs
                        // to it: {Key=A, Value="Main"} with source B becomes {B, ""}, while source
                        // A leaves it unchanged.
                        if (kvPath.Key.Equals(guid) == false)
                        {
                            kvPath.Key = guid;
                            kvPath.Value = string.Empty;
                        }
                    }
                    else if (srcProperty.PropertyType == typeof(string))
                    {
                        // not sure if string is set / initialized if not populated by caller...
                        string tmpSrcValue = Convert.ToString(objSrcValue);

                        // Convert.ToString maps a null source to an empty string and a null Value
                        // is treated the same way, so two nulls compare as equal and nothing
                        // changes.
                        if (kvPath.Value == null) kvPath.Value = string.Empty;

                        if (kvPath.Value.Equals(tmpSrcValue) == false)
                        {
                            kvPath.Key = Guid.Empty;
                            kvPath.Value = tmpSrcValue;
                        }
                    }

                    // Any other source type leaves a KeyValueField destination untouched.
                    continue;
                }

                if (srcProperty.PropertyType == typeof(KeyValueField))
                {
                    KeyValueField kvPath = (KeyValueField)objSrcValue;
                    if (dstProperty.PropertyType == typeof(Guid) || dstProperty.PropertyType == typeof(Guid?))
                    {
                        // An empty key is not copied, so the destination Guid keeps its current
                        // value.
                        if (kvPath.Key == Guid.Empty) continue;

                        dstProperty.SetValue(destination, kvPath.Key, null);
                        continue;
                    }
                    else if (dstProperty.PropertyType == typeof(string))
                    {
                        // Copies the text as it is, including null.
                        dstProperty.SetValue(destination, kvPath.Value, null);
                        continue;
                    }
                }
                // End special case



                if (dstProperty.PropertyType == srcProperty.PropertyType && CanUpdatePropertyValue(srcProperty))
                {
                    dstProperty.SetValue(destination, objSrcValue, null);
                }
            }

        }
    }
}
