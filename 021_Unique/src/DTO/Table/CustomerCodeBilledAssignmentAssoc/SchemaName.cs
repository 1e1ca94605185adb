/*
 * Supplies the CustomerCodeBilledAssignmentAssoc table name and each column name at run time.
 * InstanceTableQuery receives this class as a type argument from Query. Every column method
 * returns its own literal, optionally prefixed by the table name and a dot. The literals are
 * database names with underscores, not property names.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.BaseClass;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.CustomerCodeBilledAssignmentAssoc {
/// <summary>
/// Implements ISchemaBillAssignAssoc, so code typed against that interface can obtain these column
/// names.
/// </summary>
public class SchemaName : ISchemaBillAssignAssoc {
	public string TableOrViewName() {
		return "CustomerCodeBilledAssignmentAssoc";
	}
	/// <summary>
	/// For example, FnGUID() gives GUID and FnGUID(true) gives
	/// CustomerCodeBilledAssignmentAssoc.GUID. No quoting or escaping is applied, and false is the
	/// default.
	/// </summary>
	public string FnGUID(bool includeTableName = false) {
		string s = "GUID";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	public string FnChargeType(bool includeTableName = false) {
		string s = "ChargeType";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	/// <summary>
	/// The name is the same whether the stored value is null or not; nullability lives only on the
	/// DTOBasic property.
	/// </summary>
	public string FnSiteGUID(bool includeTableName = false) {
		string s = "SiteGUID";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	public string FnSubscriberGUID(bool includeTableName = false) {
		string s = "SubscriberGUID";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	public string FnOrganizationGUID(bool includeTableName = false) {
		string s = "OrganizationGUID";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	public string FnCustomerCodeGUID(bool includeTableName = false) {
		string s = "CustomerCodeGUID";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	public string FnBilledAssignmentGUID(bool includeTableName = false) {
		string s = "BilledAssignmentGUID";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	public string FnBillingStartDate(bool includeTableName = false) {
		string s = "Billing_Start_Date";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	public string FnBillingEndDate(bool includeTableName = false) {
		string s = "Billing_End_Date";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	/// <summary>
	/// Gives Configured_Customer_Code_Miscellaneous_1, or
	/// CustomerCodeBilledAssignmentAssoc.Configured_Customer_Code_Miscellaneous_1 when
	/// includeTableName is true.
	/// </summary>
	public string FnConfiguredCustomerCodeMiscellaneous1(bool includeTableName = false) {
		string s = "Configured_Customer_Code_Miscellaneous_1";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	public string FnConfiguredCustomerCodeMiscellaneous2(bool includeTableName = false) {
		string s = "Configured_Customer_Code_Miscellaneous_2";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	public string FnConfiguredCustomerCodeMiscellaneous3(bool includeTableName = false) {
		string s = "Configured_Customer_Code_Miscellaneous_3";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	public string FnConfiguredCustomerCodeMiscellaneous4(bool includeTableName = false) {
		string s = "Configured_Customer_Code_Miscellaneous_4";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
	public string FnConfiguredCustomerCodeMiscellaneous5(bool includeTableName = false) {
		string s = "Configured_Customer_Code_Miscellaneous_5";
		if(includeTableName) {
			s = "CustomerCodeBilledAssignmentAssoc." + s;
		}
		return s;
	}
}
}
