/*
 * Describes the report file-info table three ways. SchemaDef holds constant names, SchemaName
 * returns the same names from methods that can add the table prefix, and DTOBasic is the row
 * object whose properties attributes map to those columns. A row is keyed by GUID and refers to
 * its parent report through DynamicBillingCustomReportMainGUID. Because each column is spelled
 * identically in all three places, a rename must update every one of them.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.DynamicBillingCustomReportFileInfo
{
    /// <summary>
    /// Column names here are database spellings such as "Data_Source" and "Prompt_User_For_Value",
    /// not the DTOBasic property names. As consts they are copied into callers when the callers are
    /// compiled.
    /// </summary>
    public class SchemaDef //nice to use
    {
        public const string TableOrViewName = "DynamicBillingCustomReportFileInfo";
		public const string FdGUID = "GUID";
		public const string FdDynamicBillingCustomReportMainGUID = "DynamicBillingCustomReportMainGUID";
		public const string FdPosition = "Position";
		public const string FdDataSource = "Data_Source";
		public const string FdDataMask = "Data_Mask";
		public const string FdText = "Text";
		public const string FdPromptUserForValue = "Prompt_User_For_Value";
		public const string FdPromptHeading = "Prompt_Heading";
    }

    
    /// <summary>
    /// Instance counterpart of SchemaDef, passed as the second type argument of InstanceTableQuery
    /// in Query.GetHelper.
    /// </summary>
    public class SchemaName
    {
        
        public string TableOrViewName()
        {
            return "DynamicBillingCustomReportFileInfo";
        }
        
        /// <summary>
        /// Every Fn method returns the bare column name by default. When includeTableName is true
        /// it adds "DynamicBillingCustomReportFileInfo." in front, so FnPosition(true) gives
        /// "DynamicBillingCustomReportFileInfo.Position". No quoting is added.
        /// </summary>
        public string FnGUID(bool includeTableName=false)
        {
            string fieldName="GUID";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportFileInfo." + fieldName;
            }
            return fieldName;
        }
        /// <summary>
        /// Returns the column that links a file-info row to its report header; this column name has
        /// no underscores, unlike most others here.
        /// </summary>
        public string FnDynamicBillingCustomReportMainGUID(bool includeTableName=false)
        {
            string fieldName="DynamicBillingCustomReportMainGUID";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportFileInfo." + fieldName;
            }
            return fieldName;
        }
        public string FnPosition(bool includeTableName=false)
        {
            string fieldName="Position";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportFileInfo." + fieldName;
            }
            return fieldName;
        }
        public string FnDataSource(bool includeTableName=false)
        {
            string fieldName="Data_Source";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportFileInfo." + fieldName;
            }
            return fieldName;
        }
        public string FnDataMask(bool includeTableName=false)
        {
            string fieldName="Data_Mask";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportFileInfo." + fieldName;
            }
            return fieldName;
        }
        public string FnText(bool includeTableName=false)
        {
            string fieldName="Text";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportFileInfo." + fieldName;
            }
            return fieldName;
        }
        public string FnPromptUserForValue(bool includeTableName=false)
        {
            string fieldName="Prompt_User_For_Value";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportFileInfo." + fieldName;
            }
            return fieldName;
        }
        public string FnPromptHeading(bool includeTableName=false)
        {
            string fieldName="Prompt_Heading";
            if (includeTableName)
            {
                fieldName = "DynamicBillingCustomReportFileInfo." + fieldName;
            }
            return fieldName;
        }
    }


    /// <summary>
    /// One file-info row. Each property has a Column attribute from each of the two imported
    /// namespaces, and both give the same name. These must stay equal to each other and to the
    /// SchemaDef strings.
    /// </summary>
    [Serializable]
    [TableOrView("DynamicBillingCustomReportFileInfo")]
    [TableName("DynamicBillingCustomReportFileInfo")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase,GUIDField
	{
        /// <summary>
        /// GUID is the key both through this marker and through the class-level PrimaryKey("GUID").
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// A non-nullable Guid, so an unset row holds Guid.Empty, never null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DynamicBillingCustomReportMainGUID")]
        [Unique.Lib.NPoco.Column("DynamicBillingCustomReportMainGUID")]
        public Guid DynamicBillingCustomReportMainGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Position")]
        [Unique.Lib.NPoco.Column("Position")]
        public int Position { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Data_Source")]
        [Unique.Lib.NPoco.Column("Data_Source")]
        public string DataSource { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Data_Mask")]
        [Unique.Lib.NPoco.Column("Data_Mask")]
        public string DataMask { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Text")]
        [Unique.Lib.NPoco.Column("Text")]
        public string Text { get; set; }

        /// <summary>
        /// Non-nullable bool; it defaults to false on a new object.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Prompt_User_For_Value")]
        [Unique.Lib.NPoco.Column("Prompt_User_For_Value")]
        public bool PromptUserForValue { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Prompt_Heading")]
        [Unique.Lib.NPoco.Column("Prompt_Heading")]
        public string PromptHeading { get; set; }

		/// <summary>
		/// Shallow copy made by MemberwiseClone. All properties are value types or strings, so the
		/// copy is fully independent of the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
}
