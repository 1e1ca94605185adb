/*
 * Returns the VendorInvoiceCallChargeSummaryAll view name and its column names from SchemaDef.
 * Each column method can put the view name and a dot in front, for SQL that draws on several
 * sources. Nothing is quoted or escaped, so the names come back exactly as SchemaDef holds them.
 */
namespace Unique.DTO.View.VendorInvoiceCallChargeSummaryAll
{
	public class SchemaName
	{
		/// <summary>
		/// Returns SchemaDef.TableOrViewName unchanged. The class has no fields, so any instance
		/// gives the same results.
		/// </summary>
		public  string TableOrViewName() {
			return SchemaDef.TableOrViewName;
		}		
		/// <summary>
		/// With the default false this returns GUID; with true it returns
		/// VendorInvoiceCallChargeSummaryAll.GUID. Every Fn method below works the same way.
		/// </summary>
		public  string FnGUID(bool includeTableName=false) { 
			var result = SchemaDef.FdGUID;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnInvoiceNumber(bool includeTableName=false) { 
			var result = SchemaDef.FdInvoiceNumber;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnInvoiceDate(bool includeTableName=false) { 
			var result = SchemaDef.FdInvoiceDate;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnVendorName(bool includeTableName=false) { 
			var result = SchemaDef.FdVendorName;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnDirectoryNumber(bool includeTableName=false) { 
			var result = SchemaDef.FdDirectoryNumber;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnCommercialNumber(bool includeTableName=false) { 
			var result = SchemaDef.FdCommercialNumber;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnTotalCost(bool includeTableName=false) { 
			var result = SchemaDef.FdTotalCost;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnForeignCurrencyTotalCost(bool includeTableName=false) { 
			var result = SchemaDef.FdForeignCurrencyTotalCost;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnTotalRecords(bool includeTableName=false) { 
			var result = SchemaDef.FdTotalRecords;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnSite(bool includeTableName=false) { 
			var result = SchemaDef.FdSite;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnBillingAccountGUID(bool includeTableName=false) { 
			var result = SchemaDef.FdBillingAccountGUID;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		/// <summary>
		/// This is the last accessor. A column added to SchemaDef has no accessor until a matching
		/// Fn method is written here.
		/// </summary>
		public  string FnSiteGUID(bool includeTableName=false) { 
			var result = SchemaDef.FdSiteGUID;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}	
	}
}
