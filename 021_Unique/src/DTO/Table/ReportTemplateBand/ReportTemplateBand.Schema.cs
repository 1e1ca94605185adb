/*
 * Names the ReportTemplateBand table and its eleven columns as constants, which DTOBasic's
 * attributes require. SchemaName returns them, adding a "ReportTemplateBand." prefix when asked.
 */
namespace Unique.DTO.Table.ReportTemplateBand
{
	public class SchemaDef
	{
		public const string TableOrViewName = "ReportTemplateBand";		
		public const string FdGUID = "GUID";
		public const string FdReportTemplateGUID = "ReportTemplateGUID";
		public const string FdBandIndex = "BandIndex";
		public const string FdBandCaption = "BandCaption";
		public const string FdParentBandGUID = "ParentBandGUID";
		public const string FdActionKey = "ActionKey";
		/// <summary>
		/// The column "Table_Name" differs from the property TableName, so FnTableName(true) gives
		/// "ReportTemplateBand.Table_Name".
		/// </summary>
		public const string FdTableName = "Table_Name";
		public const string FdSearchText = "Search_Text";
		public const string FdSortOrder = "Sort_Order";
		public const string FdSearchByChildBand = "Search_By_Child_Band";
		public const string FdInitialLoadModel = "InitialLoadModel";
	}
}
