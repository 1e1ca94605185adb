/*
 * Hands out the VendorInvoiceCallDetail view name and the column names held in SchemaDef, each
 * column optionally qualified with the view name. Every Fn method follows one pattern: it starts
 * from the SchemaDef constant and puts the view name and a dot in front only when includeTableName
 * is true. The class has no fields, so an instance can be shared or created for each use with the
 * same results. Nothing is quoted or escaped, so callers add any delimiters their SQL needs.
 */
namespace Unique.DTO.View.VendorInvoiceCallDetail
{
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare view name, the same text the Fn methods use as their prefix.
		/// </summary>
		public  string TableOrViewName() {
			return SchemaDef.TableOrViewName;
		}		
		/// <summary>
		/// FnGUID() gives GUID, and FnGUID(true) gives VendorInvoiceCallDetail.GUID. The qualified
		/// form tells this column apart when another joined source also has a GUID column.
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
		public  string FnCustomerNumber(bool includeTableName=false) { 
			var result = SchemaDef.FdCustomerNumber;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		/// <summary>
		/// FnCallDate(true) returns VendorInvoiceCallDetail.Call_Date. The column text keeps its
		/// underscore, so it differs from the property name CallDate on DTOBasic.
		/// </summary>
		public  string FnCallDate(bool includeTableName=false) { 
			var result = SchemaDef.FdCallDate;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnCallType(bool includeTableName=false) { 
			var result = SchemaDef.FdCallType;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnExtension(bool includeTableName=false) { 
			var result = SchemaDef.FdExtension;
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
		public  string FnCalledNumber(bool includeTableName=false) { 
			var result = SchemaDef.FdCalledNumber;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		/// <summary>
		/// Cost also appears as a column of VendorInvoiceCallChargeDetailUnbilled, so when both are
		/// joined, the qualified form VendorInvoiceCallDetail.Cost says which one is meant.
		/// </summary>
		public  string FnCost(bool includeTableName=false) { 
			var result = SchemaDef.FdCost;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnForeignCurrency(bool includeTableName=false) { 
			var result = SchemaDef.FdForeignCurrency;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnMinutes(bool includeTableName=false) { 
			var result = SchemaDef.FdMinutes;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnCity(bool includeTableName=false) { 
			var result = SchemaDef.FdCity;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnState(bool includeTableName=false) { 
			var result = SchemaDef.FdState;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnCountry(bool includeTableName=false) { 
			var result = SchemaDef.FdCountry;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnFileName(bool includeTableName=false) { 
			var result = SchemaDef.FdFileName;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		/// <summary>
		/// Account_Number is also a column of VendorInvoiceCallChargeDetailUnbilled, so the
		/// table-qualified form tells the two apart in a join.
		/// </summary>
		public  string FnAccountNumber(bool includeTableName=false) { 
			var result = SchemaDef.FdAccountNumber;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnOrganizationName(bool includeTableName=false) { 
			var result = SchemaDef.FdOrganizationName;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnBillFromDate(bool includeTableName=false) { 
			var result = SchemaDef.FdBillFromDate;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnBillToDate(bool includeTableName=false) { 
			var result = SchemaDef.FdBillToDate;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnFundedProgram(bool includeTableName=false) { 
			var result = SchemaDef.FdFundedProgram;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnFundsCenter(bool includeTableName=false) { 
			var result = SchemaDef.FdFundsCenter;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		/// <summary>
		/// FnFund returns Fund, not Funds_Center; that column comes from FnFundsCenter above.
		/// </summary>
		public  string FnFund(bool includeTableName=false) { 
			var result = SchemaDef.FdFund;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		public  string FnFunctionalArea(bool includeTableName=false) { 
			var result = SchemaDef.FdFunctionalArea;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}		
		/// <summary>
		/// This is the last accessor. A column added to SchemaDef gets no qualified-name method
		/// until one is written here in the same pattern.
		/// </summary>
		public  string FnAdditionalFundInformation(bool includeTableName=false) { 
			var result = SchemaDef.FdAdditionalFundInformation;
			if (includeTableName) {
				result = SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}	
	}
}
