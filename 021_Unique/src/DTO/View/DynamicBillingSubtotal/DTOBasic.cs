/*
 * Maps DynamicBillingSubtotal rows with the same three parts as the invoice discrepancy types:
 * SchemaDef constants, SchemaName methods that return column names with or without the table
 * prefix, and the attributed DTOBasic row object. DTOBasic takes its table name from SchemaDef for
 * both the reflection attribute and the NPoco TableName. The column strings in SchemaName and in
 * the Column attributes are written out separately. SchemaName has no fields, so any instance
 * returns the same strings, and Query in this namespace uses this DTOBasic as its row type.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.DynamicBillingSubtotal
{
	#region SchemaDef
	/// <summary>
	/// The twenty-two constants are one table name and twenty-one column names. Changing one here
	/// does not update SchemaName or the Column attributes.
	/// </summary>
	public class SchemaDef {
	   public const string TableOrViewName = "DynamicBillingSubtotal";
	   public const string FdGUID = "GUID";
	   public const string FdBillingStartDate = "Billing_Start_Date";
	   public const string FdBillingEndDate = "Billing_End_Date";
	   public const string FdFiscalYearName = "Fiscal_Year_Name";
	   public const string FdBillingRunType = "Billing_Run_Type";
	   public const string FdCreationDate = "Creation_Date";
	   public const string FdCompletionDate = "Completion_Date";
	   public const string FdCommitDate = "Commit_Date";
	   public const string FdReleaseDate = "Release_Date";
	   public const string FdAvailableDate = "Available_Date";
	   public const string FdSite = "Site";
	   public const string FdFundedProgram = "Funded_Program";
	   public const string FdAccountNumber = "Account_Number";
	   public const string FdVendorName = "Vendor_Name";
	   public const string FdOrganizationName = "Organization_Name";
	   /// <summary>
	   /// The text is Type_of_Service_ID with a lower-case "of", and the property name follows it
	   /// as TypeofServiceID. The imported-calls row type writes its column Type_Of_Service_ID, so
	   /// check the case before copying names between these types.
	   /// </summary>
	   public const string FdTypeofServiceID = "Type_of_Service_ID";
	   public const string FdBillingActionType = "Billing_Action_Type";
	   public const string FdCostType = "Cost_Type";
	   public const string FdIsMissionFunded = "Is_Mission_Funded";
	   public const string FdTotalAmount = "Total_Amount";
	   public const string FdForeignCurrencyTotalAmount = "Foreign_Currency_Total_Amount";
	}
	#endregion SchemaDef

	#region SchemaName

	/// <summary>
	/// Every Fn method follows one pattern: start from the bare column name and, only when
	/// includeTableName is true, prepend DynamicBillingSubtotal and a dot.
	/// </summary>
	public class SchemaName {
		#region Method TableOrViewName()
		/// <summary>
		/// Returns the same text as SchemaDef.TableOrViewName, but written as a separate literal.
		/// </summary>
		public string TableOrViewName() {
			return "DynamicBillingSubtotal";
		}
		#endregion Method TableOrViewName()

		#region Method FnGUID
		/// <summary>
		/// Example: FnGUID() returns GUID and FnGUID(true) returns DynamicBillingSubtotal.GUID. Use
		/// the prefixed form when another joined source also has a GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false) {
			string fName = "GUID";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnGUID

		#region Method FnBillingStartDate
		public string FnBillingStartDate(bool includeTableName = false) {
			string fName = "Billing_Start_Date";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnBillingStartDate

		#region Method FnBillingEndDate
		public string FnBillingEndDate(bool includeTableName = false) {
			string fName = "Billing_End_Date";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnBillingEndDate

		#region Method FnFiscalYearName
		public string FnFiscalYearName(bool includeTableName = false) {
			string fName = "Fiscal_Year_Name";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnFiscalYearName

		#region Method FnBillingRunType
		/// <summary>
		/// Returns only the column name; the column itself is read into the byte property
		/// BillingRunType below.
		/// </summary>
		public string FnBillingRunType(bool includeTableName = false) {
			string fName = "Billing_Run_Type";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnBillingRunType

		#region Method FnCreationDate
		public string FnCreationDate(bool includeTableName = false) {
			string fName = "Creation_Date";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnCreationDate

		#region Method FnCompletionDate
		public string FnCompletionDate(bool includeTableName = false) {
			string fName = "Completion_Date";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnCompletionDate

		#region Method FnCommitDate
		public string FnCommitDate(bool includeTableName = false) {
			string fName = "Commit_Date";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnCommitDate

		#region Method FnReleaseDate
		public string FnReleaseDate(bool includeTableName = false) {
			string fName = "Release_Date";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnReleaseDate

		#region Method FnAvailableDate
		public string FnAvailableDate(bool includeTableName = false) {
			string fName = "Available_Date";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnAvailableDate

		#region Method FnSite
		/// <summary>
		/// Site is a plain column name with no underscore, so FnSite(true) gives
		/// DynamicBillingSubtotal.Site.
		/// </summary>
		public string FnSite(bool includeTableName = false) {
			string fName = "Site";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnSite

		#region Method FnFundedProgram
		public string FnFundedProgram(bool includeTableName = false) {
			string fName = "Funded_Program";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnFundedProgram

		#region Method FnAccountNumber
		public string FnAccountNumber(bool includeTableName = false) {
			string fName = "Account_Number";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnAccountNumber

		#region Method FnVendorName
		public string FnVendorName(bool includeTableName = false) {
			string fName = "Vendor_Name";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnVendorName

		#region Method FnOrganizationName
		public string FnOrganizationName(bool includeTableName = false) {
			string fName = "Organization_Name";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnOrganizationName

		#region Method FnTypeofServiceID
		public string FnTypeofServiceID(bool includeTableName = false) {
			string fName = "Type_of_Service_ID";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnTypeofServiceID

		#region Method FnBillingActionType
		public string FnBillingActionType(bool includeTableName = false) {
			string fName = "Billing_Action_Type";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnBillingActionType

		#region Method FnCostType
		public string FnCostType(bool includeTableName = false) {
			string fName = "Cost_Type";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnCostType

		#region Method FnIsMissionFunded
		public string FnIsMissionFunded(bool includeTableName = false) {
			string fName = "Is_Mission_Funded";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnIsMissionFunded

		#region Method FnTotalAmount
		public string FnTotalAmount(bool includeTableName = false) {
			string fName = "Total_Amount";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnTotalAmount

		#region Method FnForeignCurrencyTotalAmount
		/// <summary>
		/// Example: FnForeignCurrencyTotalAmount(true) yields
		/// DynamicBillingSubtotal.Foreign_Currency_Total_Amount, the column that maps to the
		/// decimal? ForeignCurrencyTotalAmount property.
		/// </summary>
		public string FnForeignCurrencyTotalAmount(bool includeTableName = false) {
			string fName = "Foreign_Currency_Total_Amount";
			if (includeTableName) {
				fName = "DynamicBillingSubtotal." + fName;
			}

			return fName;
		}
		#endregion Method FnForeignCurrencyTotalAmount

	} //End of Class SchemaName
	#endregion SchemaName

	/// <summary>
	/// Both name attributes read SchemaDef.TableOrViewName, so they cannot drift apart.
	/// ExplicitColumns means NPoco ignores any property without a Column attribute. The class
	/// implements GUIDField alongside IDTOBase.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{

		#region Schema column to property map

		/// <summary>
		/// Each property repeats its column string in an NPoco Column attribute and in a reflection
		/// Column attribute, so both must be edited together.
		/// </summary>
		[Unique.Lib.NPoco.Column("GUID")]
      [Unique.Utilities.DTO.Reflection.Column("GUID")]
		public System.Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column("Billing_Start_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
		public System.DateTime BillingStartDate { get; set; }

		[Unique.Lib.NPoco.Column("Billing_End_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
		public System.DateTime BillingEndDate { get; set; }

		[Unique.Lib.NPoco.Column("Fiscal_Year_Name")]
      [Unique.Utilities.DTO.Reflection.Column("Fiscal_Year_Name")]
		public string FiscalYearName { get; set; }

		/// <summary>
		/// Billing_Run_Type is held as a byte, so only values from 0 to 255 fit. The code here
		/// gives the numbers no meaning.
		/// </summary>
		[Unique.Lib.NPoco.Column("Billing_Run_Type")]
      [Unique.Utilities.DTO.Reflection.Column("Billing_Run_Type")]
		public byte BillingRunType { get; set; }

		/// <summary>
		/// CreationDate is non-nullable, while the four later dates are DateTime?. A row can
		/// therefore carry a creation date while its completion, commit, release or available dates
		/// are still null.
		/// </summary>
		[Unique.Lib.NPoco.Column("Creation_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Creation_Date")]
		public System.DateTime CreationDate { get; set; }

		[Unique.Lib.NPoco.Column("Completion_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Completion_Date")]
		public System.DateTime? CompletionDate { get; set; }

		[Unique.Lib.NPoco.Column("Commit_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Commit_Date")]
		public System.DateTime? CommitDate { get; set; }

		[Unique.Lib.NPoco.Column("Release_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Release_Date")]
		public System.DateTime? ReleaseDate { get; set; }

		[Unique.Lib.NPoco.Column("Available_Date")]
      [Unique.Utilities.DTO.Reflection.Column("Available_Date")]
		public System.DateTime? AvailableDate { get; set; }

		[Unique.Lib.NPoco.Column("Site")]
      [Unique.Utilities.DTO.Reflection.Column("Site")]
		public string Site { get; set; }

		[Unique.Lib.NPoco.Column("Funded_Program")]
      [Unique.Utilities.DTO.Reflection.Column("Funded_Program")]
		public string FundedProgram { get; set; }

		[Unique.Lib.NPoco.Column("Account_Number")]
      [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
		public string AccountNumber { get; set; }

		[Unique.Lib.NPoco.Column("Vendor_Name")]
      [Unique.Utilities.DTO.Reflection.Column("Vendor_Name")]
		public string VendorName { get; set; }

		[Unique.Lib.NPoco.Column("Organization_Name")]
      [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
		public string OrganizationName { get; set; }

		[Unique.Lib.NPoco.Column("Type_of_Service_ID")]
      [Unique.Utilities.DTO.Reflection.Column("Type_of_Service_ID")]
		public string TypeofServiceID { get; set; }

		[Unique.Lib.NPoco.Column("Billing_Action_Type")]
      [Unique.Utilities.DTO.Reflection.Column("Billing_Action_Type")]
		public string BillingActionType { get; set; }

		[Unique.Lib.NPoco.Column("Cost_Type")]
      [Unique.Utilities.DTO.Reflection.Column("Cost_Type")]
		public string CostType { get; set; }

		/// <summary>
		/// IsMissionFunded is bool? here, so it has three states: true, false or null. The
		/// imported-calls row type uses a plain bool for the same column name.
		/// </summary>
		[Unique.Lib.NPoco.Column("Is_Mission_Funded")]
      [Unique.Utilities.DTO.Reflection.Column("Is_Mission_Funded")]
		public bool? IsMissionFunded { get; set; }

		/// <summary>
		/// Both totals are decimal?, so a missing total stays null rather than becoming zero. With
		/// C# lifted operators, adding a null decimal? to another value gives null, not the other
		/// value.
		/// </summary>
		[Unique.Lib.NPoco.Column("Total_Amount")]
      [Unique.Utilities.DTO.Reflection.Column("Total_Amount")]
		public decimal? TotalAmount { get; set; }

		[Unique.Lib.NPoco.Column("Foreign_Currency_Total_Amount")]
      [Unique.Utilities.DTO.Reflection.Column("Foreign_Currency_Total_Amount")]
		public decimal? ForeignCurrencyTotalAmount { get; set; }
		#endregion Schema column to property map

		/// <summary>
		/// Shallow copy through MemberwiseClone. The properties are only value types, nullable
		/// value types and strings, so the clone can be changed without affecting the original.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	} //End Of Class DTOBasic

}
