/*
 * Describes one schema field: its name, caption, stored type name and editing flags. GetFieldType
 * and GetDbType turn the DataType string into a System.Type or DbType through DBTypeConverter.
 * IsCompatible compares two fields by those types, and CastValue converts text input into a value
 * of the field's type.
 */
using System;
using System.Data;
using Unique.Utilities;
using Unique.Utilities.Search;

namespace Unique.Meta.DBSchema
{
    [Serializable]
    public class FieldDefinition
    {
        /// <summary>
        /// Holds the cached result of GetFieldType. It is excluded from binary serialization, so it
        /// is rebuilt on first use after deserialization.
        /// </summary>
        [NonSerialized]
        private Type m_fieldType;

        public string Name { get; set; }

        /// <summary>
        /// The DataType is a string that represents the System.Type. It can be used to get the System.Type object as well.
        /// </summary>
        public string DataType { get; set; }

        public string Caption { get; set; }
        
        public int MaxLength { get; set; }

        public string TranslationKey { get; set; }
        
        /// <summary>
        ///  Used in the insert/upate procedure to indicate whether the field is required.  
        /// </summary>
        public bool Required { get; set; }

        /// <summary>
        /// If the field is calculated, this is the calculation performed. 
        /// Used in the workcenter when displaying the query and in the search screen for queries. 
        /// </summary>
        public string CalculatedFieldFormula { get; set; }

        public string FieldDefaultValue { get; set; }

        public bool CanEdit { get; set; }

        public bool IsCustomDropdown { get; set; }

        public bool IsCustomField { get; set; }

        public Type GetFieldType()
        {
            // The type is resolved once and cached, so changing DataType after the first call does
            // not change the returned type.
            if (m_fieldType == null)
            {
                m_fieldType = DBTypeConverter.ConvertToSystemType(DataType);
                // When the converter falls back to object, DataType may be a .NET type name, so
                // Type.GetType is tried. If that returns null, object is kept.
                if (m_fieldType == typeof(object))
                {
                    Type asSpecificType = Type.GetType(DataType);
                    if(asSpecificType!= null)
                    {
                        m_fieldType = asSpecificType;
                    }
                }
            }
            return m_fieldType;
        }

        public override string ToString()
        {
            // Example: Caption Name, Name FirstName, DataType String and MaxLength 50 give Name -
            // FirstName [String(50)]. With no caption, the text starts at FirstName.
            string result = Caption;
            if (!String.IsNullOrEmpty(result))
            {
                result += " - ";
            }
            result += Name + " [" + DataType;
            if (MaxLength > 0)
            {
                result += String.Format("({0})", MaxLength);
            }
            result += "]";
            return result;
        }

        public RelatedFilter SchemaRelationshipFilter { get; set; }

        public DbType GetDbType()
        {
            return DBTypeConverter.ConvertToDbType(DataType);
        }

        /// <summary>
        /// Two fields are compatible when their type strings match exactly or ignoring case, or
        /// when both map to whole-number DbTypes.
        /// </summary>
        public bool IsCompatible(FieldDefinition compareField)
        {
            if (string.Equals(DataType, compareField.DataType))
                return true;

            if (string.Equals(DataType.ToUpper(), compareField.DataType.ToUpper()))
                return true;

            DbType thisType = GetDbType();
            DbType compareType = compareField.GetDbType();
            if (DBTypeConverter.IsWholeNumber(thisType) && DBTypeConverter.IsWholeNumber(compareType))
            {
                return true;
            }
            return false;
        }

        public object CastValue(string value)
        {
            // DataType is compared with short .NET type names such as Guid, String and DateTime.
            if (DataType == typeof(Guid).Name)
            {
                return GuidHelper.ObjectToGuid(value);
            }
            if (DataType == typeof(string).Name)
            {
                return value;
            }
            if (DataType == typeof(DateTime).Name)
            {
                DateTime? tryDate = ConvHelper.TryDate(value);
                // Text that is not a date becomes DBNull.Value rather than an exception.
                return tryDate == null ? (object)DBNull.Value : tryDate.Value;
            }
            // Every other DataType goes through decimal. For an Int32 field, 12 returns the
            // decimal 12 rather than an int, and text that is not a number returns DBNull.Value.
            decimal? tryDecimal = ConvHelper.TryDecimal(value);
            return tryDecimal == null ? (object)DBNull.Value : tryDecimal.Value;
        }
           
        public CustomEditor CustomEditor { get; set; }
    }
}
