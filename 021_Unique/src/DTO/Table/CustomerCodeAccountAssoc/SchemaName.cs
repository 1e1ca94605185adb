/*
 * Supplies the CustomerCodeAccountAssoc table name and column names for InstanceTableQuery, which
 * receives this class as a type argument from Query. Each method returns its database column name,
 * either bare or prefixed with the table name and a dot.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.BaseClass;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.CustomerCodeAccountAssoc {
public class SchemaName {
	public string TableOrViewName() {
		return "CustomerCodeAccountAssoc";
	}
	/// <summary>
	/// For example, FnGUID() gives GUID and FnGUID(true) gives CustomerCodeAccountAssoc.GUID.
	/// Nothing is quoted or escaped.
	/// </summary>
	public string FnGUID(bool includeTableName = false) {
		string s = "GUID";
		if(includeTableName) {
			s = "CustomerCodeAccountAssoc." + s;
		}
		return s;
	}
	public string FnCustomerCodeGUID(bool includeTableName = false) {
		string s = "CustomerCodeGUID";
		if(includeTableName) {
			s = "CustomerCodeAccountAssoc." + s;
		}
		return s;
	}
	public string FnCustomerAccountStatus(bool includeTableName = false) {
		string s = "Customer_Account_Status";
		if(includeTableName) {
			s = "CustomerCodeAccountAssoc." + s;
		}
		return s;
	}
	public string FnBillingSequence(bool includeTableName = false) {
		string s = "Billing_Sequence";
		if(includeTableName) {
			s = "CustomerCodeAccountAssoc." + s;
		}
		return s;
	}
	public string FnBillingAccountGUID(bool includeTableName = false) {
		string s = "BillingAccountGUID";
		if(includeTableName) {
			s = "CustomerCodeAccountAssoc." + s;
		}
		return s;
	}
	/// <summary>
	/// Returns the underscored column name, so FnBillingStartDate(true) gives
	/// CustomerCodeAccountAssoc.Billing_Start_Date.
	/// </summary>
	public string FnBillingStartDate(bool includeTableName = false) {
		string s = "Billing_Start_Date";
		if(includeTableName) {
			s = "CustomerCodeAccountAssoc." + s;
		}
		return s;
	}
	public string FnBillingEndDate(bool includeTableName = false) {
		string s = "Billing_End_Date";
		if(includeTableName) {
			s = "CustomerCodeAccountAssoc." + s;
		}
		return s;
	}
}
}
