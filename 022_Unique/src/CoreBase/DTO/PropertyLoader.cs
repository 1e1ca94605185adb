/*
 * Maps the public properties of a DTO type that carry a ColumnAttribute to a column name and a
 * table name, then reads and writes those properties on DTO instances through reflection. The
 * LoadProperties overloads all resolve to the Type overload, which takes a default table name from
 * the type's TableOrViewAttribute and builds one PropertyHelper per tagged property.
 * PropertyHelper.SetValue adapts raw values before assigning them, and ConvertAndSetValue first
 * parses a string into the property's type. LoadProperties sets neither ColumnInfo nor Position.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using Unique.CoreBase.Root;
using Unique.CoreBase.Root.Reflection;
using Unique.Utilities.DTO.Reflection;

namespace Unique.CoreBase.DTO
{
	public class PropertyLoader
	{
		/// <summary>
		/// Returns list of properties from an DTO
		/// </summary>
		/// <typeparam name="DTOType"></typeparam>
		/// <returns></returns>
		public static List<PropertyHelper> LoadProperties<DTOType>()
		{
			return LoadProperties(typeof(DTOType));
		}

		/// <summary>
		/// Returns list of properties from an DTO
		/// </summary>
		/// <returns></returns>
		public static List<PropertyHelper> LoadProperties(object dto)
		{
			// Uses the runtime type, so a derived instance yields the derived type's properties; a
			// null dto throws NullReferenceException.
			return LoadProperties(dto.GetType());
		}

		/// <summary>
		/// Returns a list of properties from a DTO type
		/// </summary>
		/// <returns></returns>
		public static List<PropertyHelper> LoadProperties(Type dtoType)
		{
			PropertyInfo[] piArray = dtoType.GetProperties();
			// Capacity covers every property, but only properties with a ColumnAttribute are
			// added, so the list may end up shorter.
			List<PropertyHelper> props = new List<PropertyHelper>(piArray.Length);

			string defaultTablename = string.Empty;
			var tableHelper = new AttributeHelper<TableOrViewAttribute>();
			TableOrViewAttribute tableAtt = tableHelper.GetNullAttributeForOptionInfer();
			// The attribute must be of exactly TableOrViewAttribute's type and sit on dtoType
			// itself, because inherit defaults to false; otherwise the default table name stays
			// empty.
			if (tableHelper.TryGetAttributeFromType(dtoType, ref tableAtt)) defaultTablename = tableAtt.TableOrViewName;

			AttributeHelper<ColumnAttribute> colHelper = new AttributeHelper<ColumnAttribute>();
			for (int i = 0; i <= piArray.GetUpperBound(0); i++)
			{
				PropertyInfo pi = piArray[i];

				ColumnAttribute att = colHelper.GetNullAttributeForOptionInfer();
				// Only the first attribute whose type is exactly ColumnAttribute counts;
				// properties without one are skipped.
				if (colHelper.TryGetAttributeFromProperty(pi, ref att))
				{
					//we found a property with a column attribute.
					PropertyHelper h = new PropertyHelper();
					h.DTOProperty = pi;
					h.ResolvedColumnName = att.ResolvedColumnName;

					string alternateTableName = att.AlternateTableName;
					// A column's alternate table overrides the type's table. For a type tagged
					// "Orders", a column with AlternateTableName "Lines" gets "Lines", and one
					// with an empty value gets "Orders".
					h.TableName = (string.IsNullOrEmpty(alternateTableName) ? defaultTablename : alternateTableName);

					props.Add(h);
				}
			}
			return props;
		}
	}

	public class PropertyHelper
	{
		// Gets or sets the property infor from the DTO
		public PropertyInfo DTOProperty { get; set; }
		// Gets or sets the column mapping info
		public ColumnAttribute ColumnInfo { get; set; }
		// Gets or sets the default table name for this property reference
		public string TableName { get; set; }
		// Gets or sets the resolved column name for this property reference
		public string ResolvedColumnName { get; set; }
		// Gets or sets the position of this column in an IDataReader
		public int Position { get; set; }

		public void SetValue(object newDTO, object value)
		{
			// Byte arrays are read as big-endian 64-bit integers. The bytes are reversed before
			// BitConverter reads them, so on a little-endian machine {0,0,0,0,0,0,0,1} becomes 1.
			// The reversal changes the caller's array itself. Byte arrays bound for other property
			// types pass through unchanged.
			if (value is byte[])
			{
				if (DTOProperty.PropertyType == typeof(Int64))
				{
					byte[] haystack = (byte[])value;
					ReverseArrayInPlace(ref haystack);
					value = (Int64)BitConverter.ToInt64(haystack, 0);
				}
				else if (DTOProperty.PropertyType == typeof(UInt64))
				{
					byte[] asBytes = (byte[])value;
					ReverseArrayInPlace(ref asBytes);
					value = (UInt64)BitConverter.ToUInt64(asBytes, 0);
				}
			}
			else if (System.Data.SqlTypes.SqlDateTime.Null.Equals(value))
				return;

			// For string properties, any non-string value is stored as its ToString() text, and
			// null stays null.
			if (DTOProperty.PropertyType == typeof(string))
			{
				if (value != null)
				{
					if (value.GetType() != typeof(string))
					{
						value = value.ToString();
					}
				}
			}

			DTOProperty.SetValue(newDTO, value, null);
		}
		/// <summary>
		/// Nullable targets map a null or empty string to null. Non-nullable targets go straight
		/// through Convert, which parses numbers and dates with the current culture. Any type not
		/// listed throws InvalidCastException.
		/// </summary>
		public void ConvertAndSetValue(object newDTO, string value)
		{
			if (DTOProperty.PropertyType == typeof(string))
				SetValue(newDTO, (string)value);

			else if (DTOProperty.PropertyType == typeof(Guid))
				SetValue(newDTO, new Guid((string)value));
			else if (DTOProperty.PropertyType == typeof(Guid?))
				SetValue(newDTO, string.IsNullOrEmpty(value) ? (Guid?)null : new Guid((string)value));

			else if (DTOProperty.PropertyType == typeof(byte))
				SetValue(newDTO, Convert.ToByte(value));
			else if (DTOProperty.PropertyType == typeof(byte?))
				SetValue(newDTO, string.IsNullOrEmpty(value) ? (byte?)null : Convert.ToByte(value));

			else if (DTOProperty.PropertyType == typeof(Int16))
				SetValue(newDTO, Convert.ToInt16(value));
			else if (DTOProperty.PropertyType == typeof(Int16?))
				SetValue(newDTO, string.IsNullOrEmpty(value) ? (Int16?)null : Convert.ToInt16(value));

			else if (DTOProperty.PropertyType == typeof(Int32))
				SetValue(newDTO, Convert.ToInt32(value));
			else if (DTOProperty.PropertyType == typeof(Int32?))
				SetValue(newDTO, string.IsNullOrEmpty(value) ? (Int32?)null : Convert.ToInt32(value));

			else if (DTOProperty.PropertyType == typeof(Int64))
				SetValue(newDTO, Convert.ToInt64(value));
			else if (DTOProperty.PropertyType == typeof(Int64?))
				SetValue(newDTO, string.IsNullOrEmpty(value) ? (Int64?)null : Convert.ToInt64(value));

			else if (DTOProperty.PropertyType == typeof(decimal))
				SetValue(newDTO, Convert.ToDecimal(value));
			else if (DTOProperty.PropertyType == typeof(decimal?))
				SetValue(newDTO, string.IsNullOrEmpty(value) ? (decimal?)null : Convert.ToDecimal(value));

			else if (DTOProperty.PropertyType == typeof(Double))
				SetValue(newDTO, Convert.ToDouble(value));
			else if (DTOProperty.PropertyType == typeof(Double?))
				SetValue(newDTO, string.IsNullOrEmpty(value) ? (Double?)null : Convert.ToDouble(value));

			else if (DTOProperty.PropertyType == typeof(float))
				SetValue(newDTO, Convert.ToSingle(value));
			else if (DTOProperty.PropertyType == typeof(float?))
				SetValue(newDTO, string.IsNullOrEmpty(value) ? (float?)null : Convert.ToSingle(value));

			else if (DTOProperty.PropertyType == typeof(DateTime))
				SetValue(newDTO, Convert.ToDateTime(value));
			else if (DTOProperty.PropertyType == typeof(DateTime?))
				SetValue(newDTO, string.IsNullOrEmpty(value) ? (DateTime?)null : Convert.ToDateTime(value));

			else if (DTOProperty.PropertyType == typeof(bool))
				SetValue(newDTO, Convert.ToBoolean(value));
			else if (DTOProperty.PropertyType == typeof(bool?))
				SetValue(newDTO, string.IsNullOrEmpty(value) ? (bool?)null : Convert.ToBoolean(value));
			else
				throw new InvalidCastException("ConvertAndSetValue method failed. Type converter not available for type, " + DTOProperty.PropertyType.Name);
		}

		/// <summary>
		/// Swaps index i with upperBound - i for i from 0 to upperBound/2. For length 4 that swaps
		/// (0,3) and (1,2); for length 5 the middle element is swapped with itself.
		/// </summary>
		public static void ReverseArrayInPlace(ref byte[] value)
		{
			int left = value.GetUpperBound(0);
			int midPoint = Convert.ToInt32(left / 2);
			for (int i = 0; i <= midPoint; i++)
			{
				int right = left - i;
				byte temp = value[right];
				value[right] = value[i];
				value[i] = temp;
			}
		}

		/// <summary>
		/// Builds a reversed copy and leaves the input untouched, so {1,2,3} returns {3,2,1}.
		/// </summary>
		public static byte[] ReverseArray(byte[] value)
		{
			int left = value.GetUpperBound(0);

			byte[] target = new byte[left + 1];

			for (int i = 0; i <= left; i++)
				target[left - i] = value[i];

			return target;
		}

		/// <summary>
		/// Reads the property from the given instance with no index arguments.
		/// </summary>
		public object GetValue(object newDTO)
		{
			return DTOProperty.GetValue(newDTO, null);
		}
	}
}
