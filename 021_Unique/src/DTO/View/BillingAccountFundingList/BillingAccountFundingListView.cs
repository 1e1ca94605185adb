/*
 * Maps the BillingAccountFundingList view's column names to C# strings in two forms. SchemaDef
 * gives each column name as a compile-time constant. SchemaName returns the same strings from
 * instance methods that can prefix the view name to qualify a column. Each Fd constant and its
 * matching Fn method hold an identical column string, so either can be used; the methods add only
 * the optional prefix. No state is kept, and calls can be made in any order.
 */
namespace Unique.DTO.View.BillingAccountFundingList
{
/// <summary>
/// Holds the names as const fields, which the C# compiler copies into every place that uses them.
/// Renaming a column here means rebuilding any assembly that uses these constants, or it keeps the
/// old string.
/// </summary>
public class SchemaDef
{
	/// <summary>
	/// This is the view name alone. The Fd constants below are bare column names with no view
	/// prefix, unlike SchemaName's methods when called with true.
	/// </summary>
	public const string TableOrViewName = "BillingAccountFundingList";
	public const string FdGUID = "GUID";
	public const string FdBillingAccountGUID = "BillingAccountGUID";
	public const string FdBilledHistoryGUID = "BilledHistoryGUID";
	public const string FdUserGUID = "UserGUID";
	/// <summary>
	/// Column strings keep the view's underscored spelling, so FdInvoiceNumber is "Invoice_Number",
	/// not the identifier's spelling. Build SQL from the constant's value, not from the member
	/// name.
	/// </summary>
	public const string FdInvoiceNumber = "Invoice_Number";
	public const string FdAccountNumber = "Account_Number";
	public const string FdAmountDue = "Amount_Due";
	public const string FdAmountSubmitted = "Amount_Submitted";
	public const string FdChangeGiven = "Change_Given";
	public const string FdNetPayment = "Net_Payment";
	public const string FdCheckNumber = "Check_Number";
	public const string FdCheckStatus = "Check_Status";
	public const string FdPaymentLocation = "Payment_Location";
	public const string FdPaymentType = "Payment_Type";
	public const string FdPaymentMethod = "Payment_Method";
	public const string FdFiscalYear = "Fiscal_Year";
	public const string FdNote = "Note";
	public const string FdSubscriber = "Subscriber";
	public const string FdUserName = "User_Name";
	public const string FdReceivedDate = "Received_Date";
	public const string FdReceivedTime = "Received_Time";
             
      
}

/// <summary>
/// Has no fields, so an instance carries no state and every new SchemaName() gives identical
/// results. The methods are instance members only, so a caller must create an instance to use them.
/// </summary>
public class SchemaName
{

public string TableOrViewName() {
	return "BillingAccountFundingList";	
}
/// <summary>
/// Returns the bare column name by default; with includeTableName true it prepends the view name
/// and a dot, so FnGUID(true) gives "BillingAccountFundingList.GUID". The prefix is a literal
/// repeated in every Fn method, not read from TableOrViewName, so renaming the view means changing
/// each literal.
/// </summary>
public string FnGUID(bool includeTableName = false) {
	  string blah = "GUID";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnBillingAccountGUID(bool includeTableName = false) {
	  string blah = "BillingAccountGUID";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnBilledHistoryGUID(bool includeTableName = false) {
	  string blah = "BilledHistoryGUID";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnUserGUID(bool includeTableName = false) {
	  string blah = "UserGUID";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnInvoiceNumber(bool includeTableName = false) {
	  string blah = "Invoice_Number";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnAccountNumber(bool includeTableName = false) {
	  string blah = "Account_Number";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnAmountDue(bool includeTableName = false) {
	  string blah = "Amount_Due";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnAmountSubmitted(bool includeTableName = false) {
	  string blah = "Amount_Submitted";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnChangeGiven(bool includeTableName = false) {
	  string blah = "Change_Given";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnNetPayment(bool includeTableName = false) {
	  string blah = "Net_Payment";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnCheckNumber(bool includeTableName = false) {
	  string blah = "Check_Number";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnCheckStatus(bool includeTableName = false) {
	  string blah = "Check_Status";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnPaymentLocation(bool includeTableName = false) {
	  string blah = "Payment_Location";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnPaymentType(bool includeTableName = false) {
	  string blah = "Payment_Type";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnPaymentMethod(bool includeTableName = false) {
	  string blah = "Payment_Method";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnFiscalYear(bool includeTableName = false) {
	  string blah = "Fiscal_Year";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnNote(bool includeTableName = false) {
	  string blah = "Note";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnSubscriber(bool includeTableName = false) {
	  string blah = "Subscriber";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnUserName(bool includeTableName = false) {
	  string blah = "User_Name";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnReceivedDate(bool includeTableName = false) {
	  string blah = "Received_Date";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
public string FnReceivedTime(bool includeTableName = false) {
	  string blah = "Received_Time";
	if (includeTableName) {
		blah = "BillingAccountFundingList." + blah;
	}
	return blah;
}
                
            
	}
}
