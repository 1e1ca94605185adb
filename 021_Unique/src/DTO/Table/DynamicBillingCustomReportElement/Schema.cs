/*
 * Describes the report element table in three matching forms. SchemaDef holds the table and column
 * names as compile-time constants. SchemaName returns the same names from instance methods, with
 * an optional table prefix. DTOBasic is the row object, and attributes map each of its properties
 * to one of those columns. Each column is spelled the same way in all three places, so renaming a
 * database column means editing it in SchemaDef, in SchemaName and in both attributes on the
 * DTOBasic property.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.DynamicBillingCustomReportElement
{
    /// <summary>
    /// The values are database spellings with underscores, not property names: FdPrefixText is
    /// "Prefix_Text". Because they are const, the compiler copies the strings into calling
    /// assemblies, so those callers must be rebuilt after a value changes.
    /// </summary>
    public class SchemaDef //nice to use
    {
        public const string TableOrViewName = "DynamicBillingCustomReportElement";
		public const string FdGUID = "GUID";
		public const string FdDynamicBillingCustomReportSectionGUID = "DynamicBillingCustomReportSectionGUID";
		public const string FdPosition = "Position";
		public const string FdElementHeading = "Element_Heading";
		public const string FdPrefixText = "Prefix_Text";
		public const string FdElementDataSource = "Element_Data_Source";
		public const string FdElementDataMask = "Element_Data_Mask";
		public const string FdReplacementTextIfEmpty = "Replacement_Text_If_Empty";
		public const string FdPromptUserforValue = "Prompt_User_for_Value";
		public const string FdSuffixText = "Suffix_Text";
    }

    
    /// <summary>
    /// Holds the same names as SchemaDef, but behind instance methods. Query.GetHelper passes this
    /// class as the second type argument of InstanceTableQuery.
    /// </summary>
    public class SchemaName
    {
        
        public string TableOrViewName()
        {
            return "DynamicBillingCustomReportElement";
        }
        
        /// <summary>
        /// All Fn methods follow one pattern. With includeTableName false they return the bare
        /// column name. With true they put the table name and a dot in front, so FnGUID(true) gives
        /// "DynamicBillingCustomReportElement.GUID". No quotes or brackets are added around either
        /// part.
        /// </summary>
        public string FnGUID(bool includeTableName=false)
        {
            string fieldName="GUID";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportElement." + fieldName;
            }
            return fieldName;
        }
        public string FnDynamicBillingCustomReportSectionGUID(bool includeTableName=false)
        {
            string fieldName="DynamicBillingCustomReportSectionGUID";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportElement." + fieldName;
            }
            return fieldName;
        }
        public string FnPosition(bool includeTableName=false)
        {
            string fieldName="Position";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportElement." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "Element_Heading", which is spelled differently from the property
        /// ElementHeading. Code that builds column text must use this value, not the property name.
        /// </summary>
        public string FnElementHeading(bool includeTableName=false)
        {
            string fieldName="Element_Heading";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportElement." + fieldName;
            }
            return fieldName;
        }
        public string FnPrefixText(bool includeTableName=false)
        {
            string fieldName="Prefix_Text";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportElement." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns "Element_Data_Source"; the same column is SchemaDef.FdElementDataSource and the
        /// ElementDataSource property.
        /// </summary>
        public string FnElementDataSource(bool includeTableName=false)
        {
            string fieldName="Element_Data_Source";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportElement." + fieldName;
            }
            return fieldName;
        }
        public string FnElementDataMask(bool includeTableName=false)
        {
            string fieldName="Element_Data_Mask";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportElement." + fieldName;
            }
            return fieldName;
        }
        public string FnReplacementTextIfEmpty(bool includeTableName=false)
        {
            string fieldName="Replacement_Text_If_Empty";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportElement." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Keeps the lower-case "for" in "Prompt_User_for_Value", matching SchemaDef and the Column
        /// attributes on PromptUserforValue.
        /// </summary>
        public string FnPromptUserforValue(bool includeTableName=false)
        {
            string fieldName="Prompt_User_for_Value";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportElement." + fieldName;
            }
            return fieldName;
        }
        public string FnSuffixText(bool includeTableName=false)
        {
            string fieldName="Suffix_Text";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportElement." + fieldName;
            }
            return fieldName;
        }
    }


    /// <summary>
    /// One row of the element table, keyed by GUID. Each property carries two Column attributes
    /// with the same name, one from each imported attribute namespace. Both namespaces define
    /// PrimaryKey and Column, so those two attributes are written with their full namespace; the
    /// bare names would be ambiguous.
    /// </summary>
    [Serializable]
    [TableOrView("DynamicBillingCustomReportElement")]
    [TableName("DynamicBillingCustomReportElement")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase,GUIDField
	{
        /// <summary>
        /// GUID is marked as the key twice: once by the class-level PrimaryKey("GUID") and once by
        /// this property-level marker. Both must name the same column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Points to the parent section row. As a non-nullable Guid it holds Guid.Empty until it is
        /// set and can never be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DynamicBillingCustomReportSectionGUID")]
        [Unique.Lib.NPoco.Column("DynamicBillingCustomReportSectionGUID")]
        public Guid DynamicBillingCustomReportSectionGUID { get; set; }

        /// <summary>
        /// A non-nullable int, so a newly built row has Position 0 until it is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Position")]
        [Unique.Lib.NPoco.Column("Position")]
        public int Position { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Element_Heading")]
        [Unique.Lib.NPoco.Column("Element_Heading")]
        public string ElementHeading { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Prefix_Text")]
        [Unique.Lib.NPoco.Column("Prefix_Text")]
        public string PrefixText { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Element_Data_Source")]
        [Unique.Lib.NPoco.Column("Element_Data_Source")]
        public string ElementDataSource { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Element_Data_Mask")]
        [Unique.Lib.NPoco.Column("Element_Data_Mask")]
        public string ElementDataMask { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Replacement_Text_If_Empty")]
        [Unique.Lib.NPoco.Column("Replacement_Text_If_Empty")]
        public string ReplacementTextIfEmpty { get; set; }

        /// <summary>
        /// The only bool column. It is non-nullable, so a new object starts as false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Prompt_User_for_Value")]
        [Unique.Lib.NPoco.Column("Prompt_User_for_Value")]
        public bool PromptUserforValue { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Suffix_Text")]
        [Unique.Lib.NPoco.Column("Suffix_Text")]
        public string SuffixText { get; set; }

		/// <summary>
		/// Shallow copy made by MemberwiseClone. Every property here is a value type or an
		/// immutable string, so changing the copy never changes the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
}
