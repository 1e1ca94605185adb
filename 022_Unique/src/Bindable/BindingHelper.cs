using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Reflection;

namespace Unique.Bindable
{
    /// <summary>
    /// Reads the bindable properties of a model and the attributes that label them.
    /// </summary>
    public static class BindingHelper
    {
        /// <summary>
        /// The public instance properties of the object (indexers left out) in declaration order;
        /// a property marked Browsable(false) is Hidden. Nothing gives an empty list.
        /// </summary>
        public static List<ExtendedPropertyInfo> GetBindingPropertyList(object parent)
        {
            var result = new List<ExtendedPropertyInfo>();
            if (parent == null) return result;

            var props = parent.GetType().GetProperties(BindingFlags.Public | BindingFlags.Instance)
                .Where(p => p.CanRead && p.GetIndexParameters().Length == 0)
                .OrderBy(p => p.MetadataToken);
            foreach (PropertyInfo prop in props)
            {
                var browsable = prop.GetCustomAttribute<BrowsableAttribute>(true);
                var key = prop.GetCustomAttribute<DataKeyAttribute>(true);
                result.Add(new ExtendedPropertyInfo
                {
                    Parent = parent,
                    Info = prop,
                    Hidden = browsable != null && !browsable.Browsable,
                    Position = result.Count,
                    DbColumnName = key != null ? key.Key : prop.Name
                });
            }
            return result;
        }

        public static T TryGetAttribute<T>(ExtendedPropertyInfo prop) where T : Attribute
        {
            return prop == null ? null : TryGetAttribute<T>(prop.Info);
        }

        /// <summary>
        /// The property's attribute of type T (inherited ones included), or null.
        /// </summary>
        public static T TryGetAttribute<T>(PropertyInfo prop) where T : Attribute
        {
            if (prop == null) return null;
            return prop.GetCustomAttributes(typeof(T), true).OfType<T>().FirstOrDefault();
        }

        /// <summary>
        /// The caption for a property: the standard caption the caller gives (its label, or the
        /// property name when it has none); nothing in the code holds captions customized per value.
        /// </summary>
        public static string ResolveCustomCaption(string standardName, object value)
        {
            return standardName;
        }

        /// <summary>
        /// The tooltip for a property: the ToolTip attribute of the value's class, else the
        /// caption.
        /// </summary>
        public static string ResolveCustomTooltip(string standardName, object value)
        {
            if (value != null)
            {
                var tip = value.GetType().GetCustomAttribute<ToolTipAttribute>(true);
                if (tip != null) return tip.ToolTipText;
            }
            return ResolveCustomCaption(standardName, value);
        }

        /// <summary>
        /// True for the field values that an editor is built for.
        /// </summary>
        public static bool IsBoundObject(object value)
        {
            return value is IReadonlyField || value is IDropdownBase || value is ISelectCustomData
                || value is ISimpleField<string> || value is ISimpleField<bool>;
        }
    }
}
