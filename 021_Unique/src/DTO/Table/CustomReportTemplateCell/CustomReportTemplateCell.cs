/*
 * Supplies the table name and column names of the CustomReportTemplateCell table as strings, in
 * two forms: compile-time constants in SchemaDef, and instance methods in SchemaName that can also
 * prefix the table name. Both classes hold the same twenty column names. A renamed or added column
 * has to be changed in both, or queries built from one form will not match queries built from the
 * other. No state is kept, and every call builds its string from literals.
 */
namespace Unique.DTO.Table.CustomReportTemplateCell
{
	/// <summary>
	/// Constants can be used where C# requires compile-time values, such as attribute arguments,
	/// switch cases and other const fields. Each Fd value is the literal column name with its
	/// underscores, e.g. FdCellText is "Cell_Text".
	/// </summary>
	public class SchemaDef
	{
		 public const string TableOrViewName="CustomReportTemplateCell";
		 public const string FdGUID="GUID";
		 public const string FdCustomReportTemplateGUID="CustomReportTemplateGUID";
		 public const string FdRowGUID="RowGUID";
		 public const string FdColumnGUID="ColumnGUID";
		 public const string FdCellText="Cell_Text";
		 public const string FdDataPosition="Data_Position";
		 public const string FdDataCategory="Data_Category";
		 public const string FdSpecialDataValue="Special_Data_Value";
		 public const string FdRelatedTableData="Related_Table_Data";
		 public const string FdRelatedFieldData="Related_Field_Data";
		 public const string FdWorkOrderCustomFieldGUID="WorkOrderCustomFieldGUID";
		 public const string FdDataAggregateOption="Data_Aggregate_Option";
		 public const string FdBottomBorderStyle="Bottom_Border_Style";
		 public const string FdRightBorderStyle="Right_Border_Style";
		 public const string FdMultiplyBy="Multiply_By";
		 public const string FdFontSize="Font_Size";
		 public const string FdFontBold="Font_Bold";
		 public const string FdFontItalic="Font_Italic";
		 public const string FdFontUnderline="Font_Underline";
		 public const string FdWrapText="Wrap_Text";
	}

    /// <summary>
    /// Holds the same names as SchemaDef, but as instance methods, so callers need an object of
    /// this class. Each Fn method takes includeTableName and returns either the bare column or the
    /// table-qualified column.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same value as SchemaDef.TableOrViewName. The string is not quoted or
        /// bracketed, so callers that need delimited identifiers must add the delimiters
        /// themselves.
        /// </summary>
        public string TableOrViewName() { return("CustomReportTemplateCell"); }	
		 /// <summary>
		 /// With the default false the result is the bare column "GUID". With true it becomes
		 /// "CustomReportTemplateCell.GUID", which keeps the column unambiguous when a joined table
		 /// also has a GUID column.
		 /// </summary>
		 public string FnGUID(bool includeTableName=false) 
		 {
			 string result="GUID";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnCustomReportTemplateGUID(bool includeTableName=false) 
		 {
			 string result="CustomReportTemplateGUID";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnRowGUID(bool includeTableName=false) 
		 {
			 string result="RowGUID";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnColumnGUID(bool includeTableName=false) 
		 {
			 string result="ColumnGUID";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 /// <summary>
		 /// Column names keep their underscores and differ from the method names: FnCellText(true)
		 /// yields "CustomReportTemplateCell.Cell_Text".
		 /// </summary>
		 public string FnCellText(bool includeTableName=false) 
		 {
			 string result="Cell_Text";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnDataPosition(bool includeTableName=false) 
		 {
			 string result="Data_Position";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnDataCategory(bool includeTableName=false) 
		 {
			 string result="Data_Category";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnSpecialDataValue(bool includeTableName=false) 
		 {
			 string result="Special_Data_Value";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnRelatedTableData(bool includeTableName=false) 
		 {
			 string result="Related_Table_Data";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnRelatedFieldData(bool includeTableName=false) 
		 {
			 string result="Related_Field_Data";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnWorkOrderCustomFieldGUID(bool includeTableName=false) 
		 {
			 string result="WorkOrderCustomFieldGUID";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnDataAggregateOption(bool includeTableName=false) 
		 {
			 string result="Data_Aggregate_Option";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnBottomBorderStyle(bool includeTableName=false) 
		 {
			 string result="Bottom_Border_Style";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnRightBorderStyle(bool includeTableName=false) 
		 {
			 string result="Right_Border_Style";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnMultiplyBy(bool includeTableName=false) 
		 {
			 string result="Multiply_By";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnFontSize(bool includeTableName=false) 
		 {
			 string result="Font_Size";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnFontBold(bool includeTableName=false) 
		 {
			 string result="Font_Bold";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnFontItalic(bool includeTableName=false) 
		 {
			 string result="Font_Italic";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 public string FnFontUnderline(bool includeTableName=false) 
		 {
			 string result="Font_Underline";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
		 /// <summary>
		 /// As in every Fn method here, the prefix is a hard-coded literal and not a call to
		 /// TableOrViewName, so renaming the table means editing each method.
		 /// </summary>
		 public string FnWrapText(bool includeTableName=false) 
		 {
			 string result="Wrap_Text";
			 if (includeTableName) {result="CustomReportTemplateCell."+result;}
			 return(result);
		 }
	}
}
