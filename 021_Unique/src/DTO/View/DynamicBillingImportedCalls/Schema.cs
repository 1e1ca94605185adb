/*
 * Gives two ways to name the columns of the DynamicBillingImportedCalls view: SchemaDef holds
 * compile-time constants that can go inside attributes, and SchemaName offers run-time methods
 * that return either the bare column name or the view-qualified one. Neither class holds state.
 * SchemaName methods read no fields, so every instance returns the same strings. Each Fd constant
 * has a matching Fn method with the same suffix, such as FdCost and FnCost, and both spell the
 * same column text.
 */
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.DynamicBillingImportedCalls
{
	#region SchemaDef
	/// <summary>
	/// Column names for the DynamicBillingImportedCalls view, kept as constants so they can be used
	/// inside attributes. SchemaName repeats each string as a literal, so a rename must be made in
	/// both.
	/// </summary>
	public class SchemaDef {
	   /// <summary>
	   /// Matches the string returned by SchemaName.TableOrViewName() and the prefix written into
	   /// every Fn method, so changing the view name means editing this constant, that method and
	   /// each Fn body.
	   /// </summary>
	   public const string TableOrViewName = "DynamicBillingImportedCalls";
	   /// <summary>
	   /// The constant name runs "Dateand" together as one word in lower case, and
	   /// FnCallDateandTime does the same. Search for that exact spelling when renaming.
	   /// </summary>
	   public const string FdCallDateandTime = "Call_Date_and_Time";
	   public const string FdExtension = "Extension";
	   /// <summary>
	   /// Fd names are built by dropping the underscores from the column text and prefixing Fd, so
	   /// "Commercial_Number" becomes FdCommercialNumber. Keep that rule for new columns so each
	   /// constant can be found from its column.
	   /// </summary>
	   public const string FdCommercialNumber = "Commercial_Number";
	   public const string FdAccountNumber = "Account_Number";
	   public const string FdFundedProgram = "Funded_Program";
	   public const string FdCustomerCode = "Customer_Code";
	   public const string FdOrganizationName = "Organization_Name";
	   public const string FdVendorName = "Vendor_Name";
	   public const string FdInvoiceNumber = "Invoice_Number";
	   public const string FdCallType = "Call_Type";
	   /// <summary>
	   /// The value type of Cost is not fixed here. These are only names, and nothing in this class
	   /// says how the column is read.
	   /// </summary>
	   public const string FdCost = "Cost";
	   public const string FdForeignCurrency = "Foreign_Currency";
	   /// <summary>
	   /// The unit is carried only in the column name. Keep any new duration column consistent with
	   /// this naming.
	   /// </summary>
	   public const string FdDurationInSeconds = "Duration_In_Seconds";
	   public const string FdIsMissionFunded = "Is_Mission_Funded";
	   /// <summary>
	   /// Spelled with a capital "Of", unlike Type_of_Service_ID in the DynamicBillingSubtotal
	   /// view. Always use this view's own constant rather than reusing the other view's string.
	   /// </summary>
	   public const string FdTypeOfServiceID = "Type_Of_Service_ID";
	   /// <summary>
	   /// The GUID key columns from here to the end of the class have no underscores, so each
	   /// constant name is just Fd plus the column text as written.
	   /// </summary>
	   public const string FdBillingRunGUID = "BillingRunGUID";
	   public const string FdBillingPeriodGUID = "BillingPeriodGUID";
	   /// <summary>
	   /// The same string as FdBillingAccountGUID in the
	   /// DynamicEnhancedBilledVendorCallChargeRejected SchemaDef. Vendor_Name and Invoice_Number
	   /// likewise match the DynamicBillingInvoiceDiscrepancies names.
	   /// </summary>
	   public const string FdBillingAccountGUID = "BillingAccountGUID";
	   public const string FdOrganizationGUID = "OrganizationGUID";
	   public const string FdSiteGUID = "SiteGUID";
	   public const string FdTypeOfServiceGUID = "TypeOfServiceGUID";
	   /// <summary>
	   /// The last constant. A new column needs a constant here and a matching Fn method in
	   /// SchemaName, with the same string in both.
	   /// </summary>
	   public const string FdVendorGUID = "VendorGUID";
	}
	#endregion SchemaDef

	#region SchemaName

	/// <summary>
	/// Returns column names at run time and prefixes the view name only when includeTableName is
	/// true, adding no quoting. FnCost() gives "Cost"; FnCost(true) gives
	/// "DynamicBillingImportedCalls.Cost". Use the qualified form when another source in the same
	/// statement shares a column name.
	/// </summary>
	public class SchemaName {
		#region Method TableOrViewName()
		/// <summary>
		/// Takes no includeTableName argument and always returns the bare view name, the same text
		/// that each Fn method uses as its prefix.
		/// </summary>
		public string TableOrViewName() {
			return "DynamicBillingImportedCalls";
		}
		#endregion Method TableOrViewName()

		#region Method FnCallDateandTime
		/// <summary>
		/// Every Fn method follows this pattern: fName starts as the bare column, and only a true
		/// argument prefixes the view name and a dot. Here the result is "Call_Date_and_Time" by
		/// default and "DynamicBillingImportedCalls.Call_Date_and_Time" when qualified.
		/// </summary>
		public string FnCallDateandTime(bool includeTableName = false) {
			string fName = "Call_Date_and_Time";
			if (includeTableName) {
				// The prefix is the bare view name with a single dot and no schema, brackets or
				// quotes. Any quoting a caller needs must be added around the whole returned
				// string.
				fName = "DynamicBillingImportedCalls." + fName;
			}

			// Because the parameter defaults to false, a call with no argument always yields the
			// unqualified name.
			return fName;
		}
		#endregion Method FnCallDateandTime

		#region Method FnExtension
		public string FnExtension(bool includeTableName = false) {
			string fName = "Extension";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnExtension

		#region Method FnCommercialNumber
		public string FnCommercialNumber(bool includeTableName = false) {
			string fName = "Commercial_Number";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnCommercialNumber

		#region Method FnAccountNumber
		/// <summary>
		/// Returns "Account_Number", or "DynamicBillingImportedCalls.Account_Number" with a true
		/// argument.
		/// </summary>
		public string FnAccountNumber(bool includeTableName = false) {
			string fName = "Account_Number";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnAccountNumber

		#region Method FnFundedProgram
		public string FnFundedProgram(bool includeTableName = false) {
			string fName = "Funded_Program";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnFundedProgram

		#region Method FnCustomerCode
		public string FnCustomerCode(bool includeTableName = false) {
			string fName = "Customer_Code";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnCustomerCode

		#region Method FnOrganizationName
		public string FnOrganizationName(bool includeTableName = false) {
			string fName = "Organization_Name";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnOrganizationName

		#region Method FnVendorName
		/// <summary>
		/// Returns "Vendor_Name". This column name also appears in the
		/// DynamicBillingInvoiceDiscrepancies view, so the qualified form tells the two apart when
		/// both are in one statement.
		/// </summary>
		public string FnVendorName(bool includeTableName = false) {
			string fName = "Vendor_Name";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnVendorName

		#region Method FnInvoiceNumber
		public string FnInvoiceNumber(bool includeTableName = false) {
			string fName = "Invoice_Number";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnInvoiceNumber

		#region Method FnCallType
		public string FnCallType(bool includeTableName = false) {
			string fName = "Call_Type";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnCallType

		#region Method FnCost
		public string FnCost(bool includeTableName = false) {
			string fName = "Cost";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnCost

		#region Method FnForeignCurrency
		public string FnForeignCurrency(bool includeTableName = false) {
			string fName = "Foreign_Currency";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnForeignCurrency

		#region Method FnDurationInSeconds
		/// <summary>
		/// Returns "Duration_In_Seconds". The name only labels the column and does no conversion of
		/// the values it refers to.
		/// </summary>
		public string FnDurationInSeconds(bool includeTableName = false) {
			string fName = "Duration_In_Seconds";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnDurationInSeconds

		#region Method FnIsMissionFunded
		public string FnIsMissionFunded(bool includeTableName = false) {
			string fName = "Is_Mission_Funded";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnIsMissionFunded

		#region Method FnTypeOfServiceID
		/// <summary>
		/// Returns "Type_Of_Service_ID", with the capital "Of", and matches FdTypeOfServiceID. With
		/// includeTableName true it returns "DynamicBillingImportedCalls.Type_Of_Service_ID".
		/// </summary>
		public string FnTypeOfServiceID(bool includeTableName = false) {
			string fName = "Type_Of_Service_ID";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnTypeOfServiceID

		#region Method FnBillingRunGUID
		public string FnBillingRunGUID(bool includeTableName = false) {
			string fName = "BillingRunGUID";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnBillingRunGUID

		#region Method FnBillingPeriodGUID
		public string FnBillingPeriodGUID(bool includeTableName = false) {
			string fName = "BillingPeriodGUID";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnBillingPeriodGUID

		#region Method FnBillingAccountGUID
		/// <summary>
		/// Returns "BillingAccountGUID", or "DynamicBillingImportedCalls.BillingAccountGUID" when
		/// qualified. The bare form would clash with the same-named column of the
		/// DynamicEnhancedBilledVendorCallChargeRejected view.
		/// </summary>
		public string FnBillingAccountGUID(bool includeTableName = false) {
			string fName = "BillingAccountGUID";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnBillingAccountGUID

		#region Method FnOrganizationGUID
		public string FnOrganizationGUID(bool includeTableName = false) {
			string fName = "OrganizationGUID";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnOrganizationGUID

		#region Method FnSiteGUID
		public string FnSiteGUID(bool includeTableName = false) {
			string fName = "SiteGUID";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnSiteGUID

		#region Method FnTypeOfServiceGUID
		/// <summary>
		/// Not the same column as FnTypeOfServiceID. One returns "Type_Of_Service_ID" and this one
		/// returns "TypeOfServiceGUID", so pick by the exact name.
		/// </summary>
		public string FnTypeOfServiceGUID(bool includeTableName = false) {
			string fName = "TypeOfServiceGUID";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			return fName;
		}
		#endregion Method FnTypeOfServiceGUID

		#region Method FnVendorGUID
		/// <summary>
		/// The last method. Its column string must stay equal to SchemaDef.FdVendorGUID, because
		/// nothing links the two at compile time.
		/// </summary>
		public string FnVendorGUID(bool includeTableName = false) {
			string fName = "VendorGUID";
			if (includeTableName) {
				fName = "DynamicBillingImportedCalls." + fName;
			}

			// The qualified result here is "DynamicBillingImportedCalls.VendorGUID".
			return fName;
		}
		#endregion Method FnVendorGUID

	} //End of Class SchemaName
	#endregion SchemaName
}
