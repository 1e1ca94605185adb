using System;
using System.Linq;
using System.Reflection;
using Unique.CoreBase.Exceptions;

namespace Unique.CoreBase.Root.Reflection
{
	/// <summary>
	/// Helper class for loading attributes from types and properties
	/// </summary>
	public class AttributeHelper<T> where T : Attribute
	{
		/// <summary>
		/// Gets a column attribute aiding in the tie-in between property and database column.
		/// Will throw exception if not column attribute is found on PropertyInfo.
		/// </summary>
		/// <param name="prop"></param>
		/// <returns></returns>
		public T GetAttributeFromProperty(PropertyInfo prop)
		{
			// Lets the nullable target pass as a ref argument while T is inferred as a reference
			// type.
			T target = GetNullAttributeForOptionInfer();

			if (!TryGetAttributeFromProperty(prop, ref target)) throw new AttributeNotFoundException("Attribute '" + typeof(T).Name + "' is not defined for type, '" + prop.DeclaringType.Name + "' on property '" + prop.Name + "'");

			return target;
		}

		/// <summary>
		/// Tries to get a column attribute aiding in the tie-in between property and database column.
		/// If no attribute is found, it will return false.
		/// </summary>
		/// <param name="prop"></param>
		/// <returns></returns>
		public bool TryGetAttributeFromProperty(PropertyInfo prop, ref T attribute)
		{
			var attributes = prop.GetCustomAttributes(false);
			foreach (var att in attributes)
			{
				// Only an exact type match is returned. An attribute derived from T is skipped,
				// and the first match wins.
				if (att.GetType() == typeof(T))
				{
					attribute = (T)att;
					return true;
				}
			}

			return false;
		}

		/// <summary>
		/// Gets the DTO attribute from a DTO definition only
		/// Will throw exception if not found.
		/// </summary>
		/// <param name="type"></param>
		/// <returns></returns>
		public T GetAttributeFromType(Type type)
		{
			T target = GetNullAttributeForOptionInfer();

			if (!TryGetAttributeFromType(type, ref target)) throw new AttributeNotFoundException("Attribute '" + typeof(T).Name + "' is not defined for type, '" + type.Name + "'");

			return target;
		}

		/// <summary>
		/// Returns null when the attribute is absent instead of throwing.
		/// </summary>
		public T TryGetAttributeFromType(Type type, bool inherit = false)
		{
			T result = default(T);
			TryGetAttributeFromType(type, ref result, inherit);
			return result;
		}

		/// <summary>
		/// Tries to get the DTO attribute from a DTO definition only
		/// </summary>
		/// <param name="type"></param>
		/// <returns></returns>
		public bool TryGetAttributeFromType(Type type, ref T attribute, bool inherit = false)
		{
			// Inherited attributes are read only when inherit is true. By default only attributes
			// declared on the type itself are seen.
			var attributes = type.GetCustomAttributes(inherit);
			foreach (var at in attributes)
			{
				if (at.GetType() == typeof(T))
				{
					attribute = (T)at;
					return true;
				}
			}
			return false;
		}

		public T GetNullAttributeForOptionInfer()
		{
			return null;
		}

	}
}
