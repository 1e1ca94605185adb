/*
 * Returns the CustomReportTemplateRow table name and its column names at run time, each column
 * optionally qualified with the table name for use in queries that join other tables. The column
 * strings equal the SchemaDef constants for the same table, so renaming a column means editing
 * both classes.
 */
namespace Unique.DTO.Table.CustomReportTemplateRow {

	public class SchemaName {

		public string TableOrViewName() { return "CustomReportTemplateRow"; }

		/// <summary>
		/// With includeTableName true the result is "CustomReportTemplateRow.GUID"; with the
		/// default false it is the bare "GUID". Every Fn method below follows this same two-way
		/// rule.
		/// </summary>
		public string FnGUID( bool includeTableName = false ) { 
			var result = "GUID";

			if ( includeTableName ) {
				result = "CustomReportTemplateRow." + result;
			}

			return result;
		}

		public string FnCustomReportTemplateGUID( bool includeTableName = false ) { 
			var result = "CustomReportTemplateGUID";

			if ( includeTableName ) {
				result = "CustomReportTemplateRow." + result;
			}

			return result;
		}

		/// <summary>
		/// Returns the stored spelling "Row_Index", which differs from the method name; SQL must
		/// use this form, not the property-style one.
		/// </summary>
		public string FnRowIndex( bool includeTableName = false ) { 
			var result = "Row_Index";

			if ( includeTableName ) {
				result = "CustomReportTemplateRow." + result;
			}

			return result;
		}

		public string FnRowHeight( bool includeTableName = false ) { 
			var result = "Row_Height";

			if ( includeTableName ) {
				result = "CustomReportTemplateRow." + result;
			}

			return result;
		}

		public string FnKeepWithPreviousRow( bool includeTableName = false ) { 
			var result = "Keep_With_Previous_Row";

			if ( includeTableName ) {
				result = "CustomReportTemplateRow." + result;
			}

			return result;
		}

		public string FnIncludeOnFirstPageOnly( bool includeTableName = false ) { 
			var result = "Include_On_First_Page_Only";

			if ( includeTableName ) {
				result = "CustomReportTemplateRow." + result;
			}

			return result;
		}

		public string FnIncludeOnLastPageOnly( bool includeTableName = false ) { 
			var result = "Include_On_Last_Page_Only";

			if ( includeTableName ) {
				result = "CustomReportTemplateRow." + result;
			}

			return result;
		}

		public string FnAllowAutomaticShrinking( bool includeTableName = false ) { 
			var result = "Allow_Automatic_Shrinking";

			if ( includeTableName ) {
				result = "CustomReportTemplateRow." + result;
			}

			return result;
		}

		public string FnSkipIfNoData( bool includeTableName = false ) { 
			var result = "Skip_If_No_Data";

			if ( includeTableName ) {
				result = "CustomReportTemplateRow." + result;
			}

			return result;
		}

	}
}
