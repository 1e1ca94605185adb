/*
 * Maps the CustomReportTemplateMain table for data access. SchemaDef and SchemaName give its table
 * and column names as strings, and DTOBasic is the row object, whose properties carry column
 * attributes for both the reflection helpers and the NPoco mapper. Compare checks two rows field
 * by field, and Query hands out a table query helper typed with DTOBasic and SchemaName. Column
 * names appear in SchemaDef, in SchemaName and in the attributes, so a schema change has to be
 * made in all three places.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.CustomReportTemplateMain
{
	public class SchemaDef
	{
		 public const string TableOrViewName="CustomReportTemplateMain";
		 public const string FdGUID="GUID";
		 public const string FdReportTemplateName="Report_Template_Name";
		 public const string FdDescription="Description";
		 public const string FdSystemID="System_ID";
		 public const string FdPageReportWhenOutOfSpace="Page_Report_When_Out_Of_Space";
		 public const string FdTopLevelDataFillBehavior="Top_Level_Data_Fill_Behavior";
	}

    /// <summary>
    /// Each Fn method returns the bare column name, or, with includeTableName set, the name
    /// prefixed by "CustomReportTemplateMain.". For example, FnSystemID(true) gives
    /// "CustomReportTemplateMain.System_ID".
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return("CustomReportTemplateMain"); }	
		 public string FnGUID(bool includeTableName=false) 
		 {
			 string result="GUID";
			 if (includeTableName) {result="CustomReportTemplateMain."+result;}
			 return(result);
		 }
		 public string FnReportTemplateName(bool includeTableName=false) 
		 {
			 string result="Report_Template_Name";
			 if (includeTableName) {result="CustomReportTemplateMain."+result;}
			 return(result);
		 }
		 public string FnDescription(bool includeTableName=false) 
		 {
			 string result="Description";
			 if (includeTableName) {result="CustomReportTemplateMain."+result;}
			 return(result);
		 }
		 public string FnSystemID(bool includeTableName=false) 
		 {
			 string result="System_ID";
			 if (includeTableName) {result="CustomReportTemplateMain."+result;}
			 return(result);
		 }
		 public string FnPageReportWhenOutOfSpace(bool includeTableName=false) 
		 {
			 string result="Page_Report_When_Out_Of_Space";
			 if (includeTableName) {result="CustomReportTemplateMain."+result;}
			 return(result);
		 }
		 public string FnTopLevelDataFillBehavior(bool includeTableName=false) 
		 {
			 string result="Top_Level_Data_Fill_Behavior";
			 if (includeTableName) {result="CustomReportTemplateMain."+result;}
			 return(result);
		 }
	}

	/// <summary>
	/// ExplicitColumns makes NPoco map only properties marked with its Column attribute.
	/// PrimaryKey("GUID") names the key column that NPoco uses to identify a row.
	/// </summary>
	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("CustomReportTemplateMain")]
	[Unique.Lib.NPoco.TableName("CustomReportTemplateMain")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase,Unique.CoreBase.DTO.GUIDField
	{
		#region IDTOBase Members and Constructor
		
		 [Unique.Utilities.DTO.Reflection.PrimaryKey]
		 [Unique.Utilities.DTO.Reflection.Column("GUID")]
		 [Unique.Lib.NPoco.Column("GUID")]
		 public Guid GUID{get;set;}

		 [Unique.Utilities.DTO.Reflection.Column("Report_Template_Name")]
		 [Unique.Lib.NPoco.Column("Report_Template_Name")]
		 public string ReportTemplateName{get;set;}

		 [Unique.Utilities.DTO.Reflection.Column("Description")]
		 [Unique.Lib.NPoco.Column("Description")]
		 public string Description{get;set;}

		 [Unique.Utilities.DTO.Reflection.Column("System_ID")]
		 [Unique.Lib.NPoco.Column("System_ID")]
		 public short SystemID{get;set;}

		 [Unique.Utilities.DTO.Reflection.Column("Page_Report_When_Out_Of_Space")]
		 [Unique.Lib.NPoco.Column("Page_Report_When_Out_Of_Space")]
		 public bool PageReportWhenOutOfSpace{get;set;}

		 /// <summary>
		 /// Nullable, so a database NULL is kept as null instead of becoming 0.
		 /// </summary>
		 [Unique.Utilities.DTO.Reflection.Column("Top_Level_Data_Fill_Behavior")]
		 [Unique.Lib.NPoco.Column("Top_Level_Data_Fill_Behavior")]
		 public byte? TopLevelDataFillBehavior{get;set;}

		 /// <summary>
		 /// MemberwiseClone gives a shallow copy. Every property is a value type or an immutable
		 /// string, so changing the copy never alters the original.
		 /// </summary>
		 public DTOBasic Copy()
		{
			 return (DTOBasic)MemberwiseClone();
		}

		#endregion
	}

	public class Compare
	{
		/// <summary>
		/// Both arguments must be non-null, because their properties are read directly. Strings
		/// compare by ordinal value and case, so "Report" and "report" differ, and a null
		/// TopLevelDataFillBehavior matches only another null. The first differing property ends
		/// the check with false.
		/// </summary>
		public static bool IsMatch(DTOBasic first,DTOBasic second)
		{
			if (first.GUID!=second.GUID)
				return(false);
			if (first.ReportTemplateName!=second.ReportTemplateName)
				return(false);
			if (first.Description!=second.Description)
				return(false);
			if (first.SystemID!=second.SystemID)
				return(false);
			if (first.PageReportWhenOutOfSpace!=second.PageReportWhenOutOfSpace)
				return(false);
			if (first.TopLevelDataFillBehavior!=second.TopLevelDataFillBehavior)
				return(false);
			return(true);
		}
	}

	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery <DTOBasic>
	{
		/// <summary>
		/// Returns a fresh helper on each call, typed with DTOBasic and SchemaName, so no helper
		/// object is shared between callers.
		/// </summary>
		new public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			 return(new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic,SchemaName>());
		}
	}
	
}
