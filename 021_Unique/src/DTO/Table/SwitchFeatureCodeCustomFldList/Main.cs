using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.SwitchFeatureCodeCustomFldList
{
    /// <summary>
    /// Represents a row of data within this table
    /// </summary>
    [Serializable]
    [TableOrView("SwitchFeatureCodeCustomFieldList")]
    [Unique.Lib.NPoco.TableName("SwitchFeatureCodeCustomFieldList")]
    [Unique.Lib.NPoco.PrimaryKey("CodeFieldGUID,Value")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        /// <summary>
        /// Returns a shallow copy of this DTO
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy()
        {
            // All members are Guid, int? or string, none of which can be changed in place, so the
            // shallow copy is independent of the original. The copy keeps both key parts,
            // CodeFieldGUID and Value, so saving it targets the same row.
            return (DTOBasic)MemberwiseClone();
        }

        /// <summary>
        /// Displays Value and Display Value as String
        /// </summary>
        public override string ToString()
        {
            // A null or empty DisplayValue falls back to Value, while a whitespace-only
            // DisplayValue is returned unchanged. Example: Value "A" with DisplayValue "" gives
            // "A", and DisplayValue "Alpha" gives "Alpha". If both are null, the result is null.
            if (String.IsNullOrEmpty(this.DisplayValue))
            {
                return (this.Value);
            }
            else
            {
                return (this.DisplayValue);
            }
        }

        /// <summary>
        /// CodeFieldGUID is a Primary Key Column  
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("CodeFieldGUID")]
        [Unique.Lib.NPoco.Column("CodeFieldGUID")]
        public Guid CodeFieldGUID { get; set; }

        /// <summary>
        /// Value is a Primary Key Column  
        ///  256 Chars  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Value")]
        [Unique.Lib.NPoco.Column("Value")]
        public string Value { get; set; }

        /// <summary>
        /// DisplayValue is Not a Nullable Column  
        ///  256 Chars  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Display_Value")]
        [Unique.Lib.NPoco.Column("Display_Value")]
        public string DisplayValue { get; set; }

        /// <summary>
        /// PreferredSortOrder is null if empty 
        ///   int Ordinal 'Security Level':1
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Preferred_Sort_Order")]
        [Unique.Lib.NPoco.Column("Preferred_Sort_Order")]
        public Nullable<int> PreferredSortOrder { get; set; }

        /// <summary>
        /// Help is null if empty 
        ///  '20 characters per line': Text (Max Length=0)
        ///  
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Help")]
        [Unique.Lib.NPoco.Column("Help")]
        public string Help { get; set; }

    }


    /// <summary>
    /// The SchemaDef class provides the constant names describing the structure of the SwitchFeatureCodeCustomFldList table
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// Name of the table
        /// </summary>
        public const string TableOrViewName = "SwitchFeatureCodeCustomFieldList";
        /// <summary>
        /// Column name of CodeFieldGUID
        /// </summary>
        public const string FdCodeFieldGUID = "CodeFieldGUID";
        /// <summary>
        /// Column name of Value
        /// </summary>
        public const string FdValue = "Value";
        /// <summary>
        /// Column name of DisplayValue
        /// </summary>
        public const string FdDisplayValue = "Display_Value";
        /// <summary>
        /// Column name of PreferredSortOrder
        /// </summary>
        public const string FdPreferredSortOrder = "Preferred_Sort_Order";
        /// <summary>
        /// Column name of Help
        /// </summary>
        public const string FdHelp = "Help";
    }


    /// <summary>
    /// The SchemaName class provides the meta data naming describing the structure of the SwitchFeatureCodeCustomFldList table
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// TableOrViewName is used to for the Code Generator
        /// </summary>
        /// <returns></returns>
        public string TableOrViewName()
        {
            return "SwitchFeatureCodeCustomFieldList";
        }

        /// <summary>
        /// FnCodeFieldGUID is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnCodeFieldGUID(bool includeTableName = false)
        {
            string result = "CodeFieldGUID";
            if (includeTableName)
            {
                // FnCodeFieldGUID(true) gives "SwitchFeatureCodeCustomFieldList.CodeFieldGUID".
                // CodeFieldGUID and Value together form the key, so picking out one row needs both
                // columns.
                result = "SwitchFeatureCodeCustomFieldList." + result;
            }
            return result;
        }

        /// <summary>
        /// FnValue is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnValue(bool includeTableName = false)
        {
            string result = "Value";
            if (includeTableName)
            {
                result = "SwitchFeatureCodeCustomFieldList." + result;
            }
            return result;
        }

        /// <summary>
        /// FnDisplayValue is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnDisplayValue(bool includeTableName = false)
        {
            // The column is Display_Value while the property is DisplayValue. SQL text must use
            // this string.
            string result = "Display_Value";
            if (includeTableName)
            {
                result = "SwitchFeatureCodeCustomFieldList." + result;
            }
            return result;
        }

        /// <summary>
        /// FnPreferredSortOrder is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnPreferredSortOrder(bool includeTableName = false)
        {
            string result = "Preferred_Sort_Order";
            if (includeTableName)
            {
                result = "SwitchFeatureCodeCustomFieldList." + result;
            }
            return result;
        }

        /// <summary>
        /// FnHelp is used to for the Code Generator
        /// </summary>
        /// <param name="includeTableName"></param>
        /// <returns></returns>
        public string FnHelp(bool includeTableName = false)
        {
            string result = "Help";
            if (includeTableName)
            {
                result = "SwitchFeatureCodeCustomFieldList." + result;
            }
            return result;
        }
    }


    /// <summary>
    /// Provides comparison of objects within this namespace
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Returns true, if the two passed objects are identical, exactly the same
        /// </summary>
        /// <param name="first"></param>
        /// <param name="second"></param>
        /// <returns></returns>
        public static bool IsMatch (DTOBasic first, DTOBasic second)
        {
            // Null arguments throw NullReferenceException. The two key parts are compared first,
            // so rows for different entries return before the descriptive fields are read.
            if (first.CodeFieldGUID != second.CodeFieldGUID)
                return false;
            // This is an ordinal, case-sensitive comparison, so key values "a" and "A" are
            // reported as different rows.
            if (first.Value != second.Value)
                return false;
            if (first.DisplayValue != second.DisplayValue)
                return false;
            // For int?, two nulls are equal but null and 0 differ, so an unset sort order never
            // matches an explicit 0.
            if (first.PreferredSortOrder != second.PreferredSortOrder)
                return false;
            if (first.Help != second.Help)
                return false;

            return true;
        }
    }


    /// <summary>
    /// namespace which provides name, helpers to facilitate querying of this table in Business Process Library
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Provides a helper to facilate query SwitchFeatureCodeCustomFldList
        /// </summary>
        /// <returns></returns>
        public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
        {
            // A new helper is built on each call and nothing is shared between callers.
            return new InstanceTableQuery<DTOBasic,SchemaName>(); 
        }                
    }
}
