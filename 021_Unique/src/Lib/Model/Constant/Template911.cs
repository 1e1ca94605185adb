/*
 * Defines name constants for three tables behind the Template911 classes, whose TableName values
 * begin with Interface911 rather than Template911. Each class keeps a Field class of column names
 * and a Fields array built from them in declaration order. The main template lists 25 columns, the
 * column mapping 12 and the dial-plan class 3. The other two classes both use an Interface911GUID
 * column, whose name matches the Interface911 table name and not the class name.
 */
namespace Unique.Lib.Model.Constant
{
	public static class Template911
	{
		/// <summary>
		/// TableName is Interface911, not Template911, so a name derived from the class would not
		/// match this value.
		/// </summary>
		public const string TableName = "Interface911";
		/// <summary>
		/// Spans four source lines but is one array of 25 entries. A new Field constant must be
		/// added here too for it to appear wherever Fields is used.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.Template_Name, Field.Format_911, Field.Path, Field.File_Name, Field.Extension_Length,
			Field.Last_Date_Time, Field.NENA_Format, Field.Email_Address, Field.Initialize_or_Change, Field.Company_Name, Field.State, Field.Extract_Date, Field.Country_ID,
			Field.Cycle_Counter, Field.Modify_Termination, Field.No_Header_Footer, Field.Include_All_Number, Field.Run_On_Schedule, Field.Remove_Counter_In_File_Name,
			Field.Remove_XX_Ports_from_Configured_Sets, Field.Input_Data_Source, Field.Remove_Quotes_On_Output, Field.Standard_Records_Only, Field.API_Template };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Template_Name = "Template_Name";
			public const string Format_911 = "Format_911";
			public const string Path = "Path";
			public const string File_Name = "File_Name";
			public const string Extension_Length = "Extension_Length";
			public const string Last_Date_Time = "Last_Date_Time";
			public const string NENA_Format = "NENA_Format";
			public const string Email_Address = "Email_Address";
			public const string Initialize_or_Change = "Initialize_or_Change";
			public const string Company_Name = "Company_Name";
			public const string State = "State";
			public const string Extract_Date = "Extract_Date";
			public const string Country_ID = "Country_ID";
			public const string Cycle_Counter = "Cycle_Counter";
			public const string Modify_Termination = "Modify_Termination";
			public const string No_Header_Footer = "No_Header_Footer";
			public const string Include_All_Number = "Include_All_Number";
			public const string Run_On_Schedule = "Run_On_Schedule";
			public const string Remove_Counter_In_File_Name = "Remove_Counter_In_File_Name";
			public const string Remove_XX_Ports_from_Configured_Sets = "Remove_XX_Ports_from_Configured_Sets";
			public const string Input_Data_Source = "Input_Data_Source";
			public const string Remove_Quotes_On_Output = "Remove_Quotes_On_Output";
			public const string Standard_Records_Only = "Standard_Records_Only";
			public const string API_Template = "API_Template";
		}
	}

	public static class Template911_ColumnMapping
	{
		public const string TableName = "Interface911_ColumnMapping";
		public static readonly string[] Fields = new[] { Field.Guid, Field.Interface911GUID, Field.Index_911, Field.Table_Name, Field.Field_Name, Field.Set_Value, Field.Cisco_Source_Name, Field.Cisco_Field_Name,
			Field.AS5300_Source_Name, Field.AS5300_Field_Name, Field.CALTETIX_Source_Name, Field.CALTETIX_Field_Name };
		public static class Field
		{
			/// <summary>
			/// Value is Guid in mixed case, while Template911 and Template911_DialPlan use GUID.
			/// Code matching column names case-sensitively must use this constant and not a shared
			/// GUID string.
			/// </summary>
			public const string Guid = "Guid";
			public const string Interface911GUID = "Interface911GUID";
			public const string Index_911 = "Index_911";
			public const string Table_Name = "Table_Name";
			public const string Field_Name = "Field_Name";
			public const string Set_Value = "Set_Value";
			/// <summary>
			/// Cisco, AS5300 and CALTETIX each have a source-name and field-name pair. Another source
			/// would need both constants and both Fields entries.
			/// </summary>
			public const string Cisco_Source_Name = "Cisco_Source_Name";
			public const string Cisco_Field_Name = "Cisco_Field_Name";
			public const string AS5300_Source_Name = "AS5300_Source_Name";
			public const string AS5300_Field_Name = "AS5300_Field_Name";
			public const string CALTETIX_Source_Name = "CALTETIX_Source_Name";
			public const string CALTETIX_Field_Name = "CALTETIX_Field_Name";
		}
	}

	public static class Template911_DialPlan
	{
		public const string TableName = "Interface911_DialPlans";
		/// <summary>
		/// Three columns: its own GUID, the Interface911GUID column also used by the column
		/// mapping, and NumberPlanMainGUID.
		/// </summary>
		public static readonly string[] Fields = new[] { Field.GUID, Field.Interface911GUID, Field.NumberPlanMainGUID };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Interface911GUID = "Interface911GUID";
			public const string NumberPlanMainGUID = "NumberPlanMainGUID";
		}
	}
}
