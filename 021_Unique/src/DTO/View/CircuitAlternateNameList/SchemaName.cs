/*
 * Returns the CircuitAlternateNameList view name and its column names as strings. Each column name
 * can optionally be qualified with the view name, for queries that name columns from more than one
 * source.
 */
using GUNL=Unique.DTO.View.CircuitAlternateNameList;

namespace Unique.DTO.View.CircuitAlternateNameList{
	public class SchemaName{
		public string TableOrViewName(){
			return "CircuitAlternateNameList";
		}	 		

		/// <summary>
		/// With includeTableName true this returns "CircuitAlternateNameList.GUID"; otherwise it
		/// returns "GUID", the same value as SchemaDef.FdGUID.
		/// </summary>
		public string FnGUID(bool includeTableName=false){
			string colName="GUID";
			if (includeTableName)
				colName = "CircuitAlternateNameList."+colName;
			return colName;
		}	

		public string FnAlternateName(bool includeTableName=false){
			string colName="Alternate_Name";
			if (includeTableName)
				colName = "CircuitAlternateNameList."+colName;
			return colName;
		}	

		public string FnCircuitName(bool includeTableName=false){
			string colName="Circuit_Name";
			if (includeTableName)
				colName = "CircuitAlternateNameList."+colName;
			return colName;
		}	

		public string FnCircuitType(bool includeTableName=false){
			string colName="Circuit_Type";
			if (includeTableName)
				colName = "CircuitAlternateNameList."+colName;
			return colName;
		}	

		/// <summary>
		/// The qualifier is the bare view name with no brackets or alias, so an aliased query needs
		/// the unqualified form.
		/// </summary>
		public string FnSiteGUID(bool includeTableName=false){
			string colName="SiteGUID";
			if (includeTableName)
				colName = "CircuitAlternateNameList."+colName;
			return colName;
		}	

	}
}
