/*
 * Declares, for each of a series of named record sets, a static holder with its TableName string,
 * a nested Field class of column-name constants and a Fields array built from those constants.
 * Each constant's string value is spelled exactly as its identifier, so writing
 * BillOverlay.Field.Font_Size instead of a literal lets the compiler catch misspellings. Every
 * Fields array lists all constants of its own Field class in their declaration order, which gives
 * callers a ready column list whose positions match that order. The holders keep no state beyond
 * these fixed values, and none needs any particular order of calls.
 */
namespace Unique.Lib.Model.Constant
{
	/// <summary>
	/// Groups 27 column names under the TableName "BillingRunMenuListView". Here the class name and
	/// table name match exactly, unlike five of the holders further down, whose TableName adds a
	/// trailing s.
	/// </summary>
	public static class BillingRunMenuListView
	{
		/// <summary>
		/// A const string is copied at compile time into every assembly that references it, so a
		/// changed value here reaches other assemblies only after they are rebuilt.
		/// </summary>
		public const string TableName = "BillingRunMenuListView";
		/// <summary>
		/// Built once, on first use of the class, from the const values below. Because those values
		/// are fixed at compile time, the array never picks up a null from static initialization
		/// order. Positions follow declaration order, so Fields[0] is "GUID" and Fields[26] is
		/// "Global_Report_Process_Date". A new constant must also be appended here to keep the two
		/// lists in step.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.GUID, Field.Creation_Date, Field.Billing_Run_Type, Field.Billing_Start_Date, Field.Billing_End_Date, Field.Fiscal_Year_Name, Field.Invoice_Number, Field.Vendor_Name, Field.Completion_Date, Field.Commit_Date, Field.Release_Date, Field.Available_Date, Field.Effective_Date_For_Exchange_Rate, Field.Exchange_Rate_Applied_Date, Field.Bill_To_Default_Account, Field.BillingRunHasErrors, Field.Billing_Run_Misc_1, Field.Billing_Run_Misc_2, Field.Billing_Run_Misc_3, Field.Billing_Run_Misc_4, Field.Billing_Run_Misc_5, Field.Billing_Run_Misc_6, Field.Billing_Run_Misc_7, Field.Billing_Run_Misc_8, Field.Billing_Run_Misc_9, Field.Billing_Run_Misc_10, Field.Global_Report_Process_Date };

		/// <summary>
		/// Each value repeats its identifier character for character, including underscores and
		/// case, so the identifier doubles as the literal name string.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Creation_Date = "Creation_Date";
			public const string Billing_Run_Type = "Billing_Run_Type";
			public const string Billing_Start_Date = "Billing_Start_Date";
			public const string Billing_End_Date = "Billing_End_Date";
			/// <summary>
			/// This value is Fiscal_Year_Name here and in BillingRunSummaryMenu, but Fiscal_Year in
			/// the bill lists and summaries below. The two strings differ, so neither constant can
			/// stand in for the other.
			/// </summary>
			public const string Fiscal_Year_Name = "Fiscal_Year_Name";
			public const string Invoice_Number = "Invoice_Number";
			public const string Vendor_Name = "Vendor_Name";
			public const string Completion_Date = "Completion_Date";
			public const string Commit_Date = "Commit_Date";
			public const string Release_Date = "Release_Date";
			public const string Available_Date = "Available_Date";
			public const string Effective_Date_For_Exchange_Rate = "Effective_Date_For_Exchange_Rate";
			public const string Exchange_Rate_Applied_Date = "Exchange_Rate_Applied_Date";
			public const string Bill_To_Default_Account = "Bill_To_Default_Account";
			/// <summary>
			/// This is the one name in this class with no underscores between its words, yet its
			/// value still equals the identifier, so lookups must use this exact spelling.
			/// </summary>
			public const string BillingRunHasErrors = "BillingRunHasErrors";
			/// <summary>
			/// The ten numbered Misc slots sit together in Fields at indices 16 to 25, between
			/// BillingRunHasErrors at 15 and Global_Report_Process_Date at 26.
			/// </summary>
			public const string Billing_Run_Misc_1 = "Billing_Run_Misc_1";
			public const string Billing_Run_Misc_2 = "Billing_Run_Misc_2";
			public const string Billing_Run_Misc_3 = "Billing_Run_Misc_3";
			public const string Billing_Run_Misc_4 = "Billing_Run_Misc_4";
			public const string Billing_Run_Misc_5 = "Billing_Run_Misc_5";
			public const string Billing_Run_Misc_6 = "Billing_Run_Misc_6";
			public const string Billing_Run_Misc_7 = "Billing_Run_Misc_7";
			public const string Billing_Run_Misc_8 = "Billing_Run_Misc_8";
			public const string Billing_Run_Misc_9 = "Billing_Run_Misc_9";
			public const string Billing_Run_Misc_10 = "Billing_Run_Misc_10";
			public const string Global_Report_Process_Date = "Global_Report_Process_Date";
		}
	}

	/// <summary>
	/// The first column here is BillingRunGUID, not GUID as in BillingRunMenuListView. Code that
	/// matches rows of the two by identifier therefore has to pair two different strings.
	/// </summary>
	public static class BillingRunRateSummary
	{
		public const string TableName = "BillingRunRateSummary";
		/// <summary>
		/// Total_Amount and Foreign_Currency_Total_Amount sit at indices 3 and 4.
		/// BillingRunSummaryMenu uses the same two strings, so the constants from either class
		/// yield equal names.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.BillingRunGUID, Field.Billing_Currency, Field.Exchange_Rate, Field.Total_Amount, Field.Foreign_Currency_Total_Amount };

		public static class Field
		{
			public const string BillingRunGUID = "BillingRunGUID";
			public const string Billing_Currency = "Billing_Currency";
			public const string Exchange_Rate = "Exchange_Rate";
			public const string Total_Amount = "Total_Amount";
			public const string Foreign_Currency_Total_Amount = "Foreign_Currency_Total_Amount";
		}
	}

	/// <summary>
	/// The widest holder in this file, with 42 names. The first 22 begin with GUID and
	/// BillingPeriodGUID. Ten identifier names follow, from SiteGUID to
	/// CurrencyExchangeRateMainGUID, and the ten Billing_Run_Misc slots close the list.
	/// </summary>
	public static class BillingRunSummaryMenu
	{
		public const string TableName = "BillingRunSummaryMenu";
		/// <summary>
		/// Several readable columns have a GUID counterpart later in the list; for example, Site is
		/// at index 6 and SiteGUID at index 22. Reordering entries shifts every later position, so
		/// any code that reads by index rather than by name would need the same change.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.GUID, Field.BillingPeriodGUID, Field.Fiscal_Year_Name, Field.Billing_Start_Date, Field.Billing_End_Date, Field.Completion_Date, Field.Site, Field.Funded_Program, Field.Account_Number, Field.Customer_Code, Field.Vendor_Name, Field.Invoice_Number, Field.Exchange_Rate_Type, Field.Billing_Currency, Field.Exchange_Rate, Field.Organization_Name, Field.Type_of_Service_ID, Field.Billing_Action_Type, Field.Cost_Type, Field.Is_Mission_Funded, Field.Total_Amount, Field.Foreign_Currency_Total_Amount, Field.SiteGUID, Field.BillingFundedProgramGUID, Field.BillingAccountGUID, Field.VendorGUID, Field.OrganizationGUID, Field.TypeOfServiceGUID, Field.CustomerCodeGUID, Field.VendorInvoiceGUID, Field.ExchangeRateTypeGUID, Field.CurrencyExchangeRateMainGUID, Field.Billing_Run_Misc_1, Field.Billing_Run_Misc_2, Field.Billing_Run_Misc_3, Field.Billing_Run_Misc_4, Field.Billing_Run_Misc_5, Field.Billing_Run_Misc_6, Field.Billing_Run_Misc_7, Field.Billing_Run_Misc_8, Field.Billing_Run_Misc_9, Field.Billing_Run_Misc_10 };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string BillingPeriodGUID = "BillingPeriodGUID";
			public const string Fiscal_Year_Name = "Fiscal_Year_Name";
			public const string Billing_Start_Date = "Billing_Start_Date";
			public const string Billing_End_Date = "Billing_End_Date";
			public const string Completion_Date = "Completion_Date";
			public const string Site = "Site";
			public const string Funded_Program = "Funded_Program";
			public const string Account_Number = "Account_Number";
			public const string Customer_Code = "Customer_Code";
			public const string Vendor_Name = "Vendor_Name";
			public const string Invoice_Number = "Invoice_Number";
			public const string Exchange_Rate_Type = "Exchange_Rate_Type";
			public const string Billing_Currency = "Billing_Currency";
			public const string Exchange_Rate = "Exchange_Rate";
			public const string Organization_Name = "Organization_Name";
			/// <summary>
			/// The value keeps the lowercase "of" and the ID suffix, while the identifier column
			/// further down is spelled TypeOfServiceGUID. Both strings must be used exactly as
			/// shown.
			/// </summary>
			public const string Type_of_Service_ID = "Type_of_Service_ID";
			public const string Billing_Action_Type = "Billing_Action_Type";
			public const string Cost_Type = "Cost_Type";
			public const string Is_Mission_Funded = "Is_Mission_Funded";
			public const string Total_Amount = "Total_Amount";
			public const string Foreign_Currency_Total_Amount = "Foreign_Currency_Total_Amount";
			public const string SiteGUID = "SiteGUID";
			public const string BillingFundedProgramGUID = "BillingFundedProgramGUID";
			public const string BillingAccountGUID = "BillingAccountGUID";
			public const string VendorGUID = "VendorGUID";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string TypeOfServiceGUID = "TypeOfServiceGUID";
			public const string CustomerCodeGUID = "CustomerCodeGUID";
			public const string VendorInvoiceGUID = "VendorInvoiceGUID";
			public const string ExchangeRateTypeGUID = "ExchangeRateTypeGUID";
			public const string CurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
			public const string Billing_Run_Misc_1 = "Billing_Run_Misc_1";
			public const string Billing_Run_Misc_2 = "Billing_Run_Misc_2";
			public const string Billing_Run_Misc_3 = "Billing_Run_Misc_3";
			public const string Billing_Run_Misc_4 = "Billing_Run_Misc_4";
			public const string Billing_Run_Misc_5 = "Billing_Run_Misc_5";
			public const string Billing_Run_Misc_6 = "Billing_Run_Misc_6";
			public const string Billing_Run_Misc_7 = "Billing_Run_Misc_7";
			public const string Billing_Run_Misc_8 = "Billing_Run_Misc_8";
			public const string Billing_Run_Misc_9 = "Billing_Run_Misc_9";
			public const string Billing_Run_Misc_10 = "Billing_Run_Misc_10";
		}
	}

	/// <summary>
	/// The TableName "BillingRunVendorCallNumberChargeTotals" ends in s but the class name does
	/// not, so the class name cannot serve as the table name string; read TableName instead.
	/// </summary>
	public static class BillingRunVendorCallNumberChargeTotal
	{
		public const string TableName = "BillingRunVendorCallNumberChargeTotals";
		/// <summary>
		/// These are the same seven names, in the same order, as in BillingRunVendorCallTotal; only
		/// TableName tells the two holders apart. Account_Number, Organization_Name and
		/// Customer_Code at indices 1 to 3 are the names the Aggregate holder below leaves out.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.BillingRunGUID, Field.Account_Number, Field.Organization_Name, Field.Customer_Code, Field.Total_Calls, Field.Total_Cost, Field.Total_Foreign_Currency_Cost };

		public static class Field
		{
			public const string BillingRunGUID = "BillingRunGUID";
			public const string Account_Number = "Account_Number";
			public const string Organization_Name = "Organization_Name";
			public const string Customer_Code = "Customer_Code";
			public const string Total_Calls = "Total_Calls";
			public const string Total_Cost = "Total_Cost";
			public const string Total_Foreign_Currency_Cost = "Total_Foreign_Currency_Cost";
		}
	}

	/// <summary>
	/// Keeps BillingRunGUID and the three totals of BillingRunVendorCallNumberChargeTotal but none
	/// of its account, organization or customer names. Here TableName matches the class name,
	/// including the plural Totals.
	/// </summary>
	public static class BillingRunVendorCallNumberChargeTotalsAggregate
	{
		public const string TableName = "BillingRunVendorCallNumberChargeTotalsAggregate";
		/// <summary>
		/// Total_Calls is at index 1 here but at index 4 in the non-aggregate list, so index-based
		/// access cannot be shared between the two.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.BillingRunGUID, Field.Total_Calls, Field.Total_Cost, Field.Total_Foreign_Currency_Cost };

		public static class Field
		{
			public const string BillingRunGUID = "BillingRunGUID";
			public const string Total_Calls = "Total_Calls";
			public const string Total_Cost = "Total_Cost";
			public const string Total_Foreign_Currency_Cost = "Total_Foreign_Currency_Cost";
		}
	}

	/// <summary>
	/// The TableName "BillingRunVendorCallTotals" adds an s to the class name, as the charge-total
	/// holder above does.
	/// </summary>
	public static class BillingRunVendorCallTotal
	{
		public const string TableName = "BillingRunVendorCallTotals";
		/// <summary>
		/// This list matches BillingRunVendorCallNumberChargeTotal.Fields entry for entry, but the
		/// two arrays are separate objects, so a change to one list does not carry over to the
		/// other.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.BillingRunGUID, Field.Account_Number, Field.Organization_Name, Field.Customer_Code, Field.Total_Calls, Field.Total_Cost, Field.Total_Foreign_Currency_Cost };

		public static class Field
		{
			public const string BillingRunGUID = "BillingRunGUID";
			public const string Account_Number = "Account_Number";
			public const string Organization_Name = "Organization_Name";
			public const string Customer_Code = "Customer_Code";
			public const string Total_Calls = "Total_Calls";
			public const string Total_Cost = "Total_Cost";
			public const string Total_Foreign_Currency_Cost = "Total_Foreign_Currency_Cost";
		}
	}

	/// <summary>
	/// Same four names in the same order as BillingRunVendorCallNumberChargeTotalsAggregate:
	/// BillingRunGUID, Total_Calls, Total_Cost and Total_Foreign_Currency_Cost. Only TableName
	/// differs.
	/// </summary>
	public static class BillingRunVendorCallTotalsAggregate
	{
		public const string TableName = "BillingRunVendorCallTotalsAggregate";
		public static readonly string[] Fields = new string[] { Field.BillingRunGUID, Field.Total_Calls, Field.Total_Cost, Field.Total_Foreign_Currency_Cost };

		public static class Field
		{
			public const string BillingRunGUID = "BillingRunGUID";
			public const string Total_Calls = "Total_Calls";
			public const string Total_Cost = "Total_Cost";
			public const string Total_Foreign_Currency_Cost = "Total_Foreign_Currency_Cost";
		}
	}

	/// <summary>
	/// The first two names end in "Guid" and the third in "GUID". Because values copy their
	/// identifiers, "BilledHistoryGuid" here differs in case from the "BilledHistoryGUID" used by
	/// the bill report and bill list holders below.
	/// </summary>
	public static class BillingUncertifiedBillsList
	{
		public const string TableName = "BillingUncertifiedBillsList";
		public static readonly string[] Fields = new string[] { Field.BilledHistoryGuid, Field.BillingAccountGuid, Field.BillingCyclePlanGUID, Field.Account_Number, Field.Fiscal_Year, Field.From_Date, Field.To_Date };

		public static class Field
		{
			/// <summary>
			/// A case-sensitive string comparison treats this value and "BilledHistoryGUID" as
			/// different names; a case-insensitive comparison treats them as equal.
			/// </summary>
			public const string BilledHistoryGuid = "BilledHistoryGuid";
			public const string BillingAccountGuid = "BillingAccountGuid";
			public const string BillingCyclePlanGUID = "BillingCyclePlanGUID";
			public const string Account_Number = "Account_Number";
			public const string Fiscal_Year = "Fiscal_Year";
			/// <summary>
			/// From_Date and To_Date carry no Bill_ prefix, unlike Bill_From_Date and Bill_To_Date
			/// in BillsByDeliveryMethod, so those constants do not produce these strings.
			/// </summary>
			public const string From_Date = "From_Date";
			public const string To_Date = "To_Date";
		}
	}

	/// <summary>
	/// The three identifier names come first, VendorInvoiceGUID and CustomerCodeGUID having the
	/// same strings as in BillingRunSummaryMenu, with SubscriberGUID after them. Subscriber_Name
	/// comes last, at index 8.
	/// </summary>
	public static class BillingValidation
	{
		public const string TableName = "BillingValidation";
		/// <summary>
		/// Validated and Validated_Date are separate columns, at indices 6 and 7, with Total_Amount
		/// just before them at index 5.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.VendorInvoiceGUID, Field.CustomerCodeGUID, Field.SubscriberGUID, Field.Customer_Code, Field.Invoice_Number, Field.Total_Amount, Field.Validated, Field.Validated_Date, Field.Subscriber_Name };

		public static class Field
		{
			public const string VendorInvoiceGUID = "VendorInvoiceGUID";
			public const string CustomerCodeGUID = "CustomerCodeGUID";
			public const string SubscriberGUID = "SubscriberGUID";
			public const string Customer_Code = "Customer_Code";
			public const string Invoice_Number = "Invoice_Number";
			public const string Total_Amount = "Total_Amount";
			public const string Validated = "Validated";
			public const string Validated_Date = "Validated_Date";
			public const string Subscriber_Name = "Subscriber_Name";
		}
	}

	/// <summary>
	/// Sixteen names, grouped as position (Left_Position, Top_Position), line size, Text with three
	/// font settings, an image file name and its binary data, and a start and end inclusion date.
	/// </summary>
	public static class BillOverlay
	{
		public const string TableName = "BillOverlay";
		/// <summary>
		/// Image_File_Name is at index 12 and Image_Binary_Data at 13. The two inclusion dates
		/// close the list at indices 14 and 15.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.GUID, Field.Overlay_Name, Field.Element_Type, Field.Page_Range, Field.Left_Position, Field.Top_Position, Field.Line_Length, Field.Line_Thickness, Field.Text, Field.Font_Name, Field.Font_Size, Field.Font_Style, Field.Image_File_Name, Field.Image_Binary_Data, Field.Element_Inclusion_Start_Date, Field.Element_Inclusion_End_Date };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Overlay_Name = "Overlay_Name";
			public const string Element_Type = "Element_Type";
			public const string Page_Range = "Page_Range";
			public const string Left_Position = "Left_Position";
			public const string Top_Position = "Top_Position";
			public const string Line_Length = "Line_Length";
			public const string Line_Thickness = "Line_Thickness";
			public const string Text = "Text";
			public const string Font_Name = "Font_Name";
			public const string Font_Size = "Font_Size";
			public const string Font_Style = "Font_Style";
			public const string Image_File_Name = "Image_File_Name";
			public const string Image_Binary_Data = "Image_Binary_Data";
			public const string Element_Inclusion_Start_Date = "Element_Inclusion_Start_Date";
			public const string Element_Inclusion_End_Date = "Element_Inclusion_End_Date";
		}
	}

	/// <summary>
	/// First of four one-time-charge report holders that share BilledHistoryGUID and
	/// Total_One_Time_Charge as their first two names. They differ only in the grouping names that
	/// follow.
	/// </summary>
	public static class BillReportOneTimeByAssignment
	{
		public const string TableName = "BillReportOneTimeByAssignment";
		/// <summary>
		/// The mission-funded total comes last, at index 3, after Item_Number_or_Name at index 2.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.BilledHistoryGUID, Field.Total_One_Time_Charge, Field.Item_Number_or_Name, Field.Total_Mission_Funded_One_Time_Charge };

		public static class Field
		{
			public const string BilledHistoryGUID = "BilledHistoryGUID";
			public const string Total_One_Time_Charge = "Total_One_Time_Charge";
			public const string Item_Number_or_Name = "Item_Number_or_Name";
			public const string Total_Mission_Funded_One_Time_Charge = "Total_Mission_Funded_One_Time_Charge";
		}
	}

	/// <summary>
	/// OrganizationGUID at index 2 comes before Item_Number_or_Name at index 3, so this list is not
	/// the ByAssignment list with one name appended; the mission-funded total moves to index 4.
	/// </summary>
	public static class BillReportOneTimeByOrgAndAssignment
	{
		public const string TableName = "BillReportOneTimeByOrgAndAssignment";
		public static readonly string[] Fields = new string[] { Field.BilledHistoryGUID, Field.Total_One_Time_Charge, Field.OrganizationGUID, Field.Item_Number_or_Name, Field.Total_Mission_Funded_One_Time_Charge };

		public static class Field
		{
			public const string BilledHistoryGUID = "BilledHistoryGUID";
			public const string Total_One_Time_Charge = "Total_One_Time_Charge";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string Item_Number_or_Name = "Item_Number_or_Name";
			public const string Total_Mission_Funded_One_Time_Charge = "Total_Mission_Funded_One_Time_Charge";
		}
	}

	/// <summary>
	/// Keeps OrganizationGUID at index 2 but drops Item_Number_or_Name, leaving the mission-funded
	/// total at index 3.
	/// </summary>
	public static class BillReportOneTimeByOrganization
	{
		public const string TableName = "BillReportOneTimeByOrganization";
		public static readonly string[] Fields = new string[] { Field.BilledHistoryGUID, Field.Total_One_Time_Charge, Field.OrganizationGUID, Field.Total_Mission_Funded_One_Time_Charge };

		public static class Field
		{
			public const string BilledHistoryGUID = "BilledHistoryGUID";
			public const string Total_One_Time_Charge = "Total_One_Time_Charge";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string Total_Mission_Funded_One_Time_Charge = "Total_Mission_Funded_One_Time_Charge";
		}
	}

	/// <summary>
	/// With only three names, this is the one one-time holder without
	/// Total_Mission_Funded_One_Time_Charge, and it groups by the Vendor_Name text rather than by a
	/// GUID name.
	/// </summary>
	public static class BillReportOneTimeByVendor
	{
		public const string TableName = "BillReportOneTimeByVendor";
		public static readonly string[] Fields = new string[] { Field.BilledHistoryGUID, Field.Total_One_Time_Charge, Field.Vendor_Name };

		public static class Field
		{
			public const string BilledHistoryGUID = "BilledHistoryGUID";
			public const string Total_One_Time_Charge = "Total_One_Time_Charge";
			public const string Vendor_Name = "Vendor_Name";
		}
	}

	/// <summary>
	/// Same layout as BillReportOneTimeByAssignment, with Total_Recurring_Charge and
	/// Total_Mission_Funded_Recurring_Charge in place of the one-time names, so the strings of the
	/// two families never coincide.
	/// </summary>
	public static class BillReportRecurringByAssignment
	{
		public const string TableName = "BillReportRecurringByAssignment";
		public static readonly string[] Fields = new string[] { Field.BilledHistoryGUID, Field.Total_Recurring_Charge, Field.Item_Number_or_Name, Field.Total_Mission_Funded_Recurring_Charge };

		public static class Field
		{
			public const string BilledHistoryGUID = "BilledHistoryGUID";
			public const string Total_Recurring_Charge = "Total_Recurring_Charge";
			public const string Item_Number_or_Name = "Item_Number_or_Name";
			public const string Total_Mission_Funded_Recurring_Charge = "Total_Mission_Funded_Recurring_Charge";
		}
	}

	/// <summary>
	/// Five names in the same positions as its one-time twin, with OrganizationGUID at index 2 and
	/// Item_Number_or_Name at index 3.
	/// </summary>
	public static class BillReportRecurringByOrgAndAssignment
	{
		public const string TableName = "BillReportRecurringByOrgAndAssignment";
		public static readonly string[] Fields = new string[] { Field.BilledHistoryGUID, Field.Total_Recurring_Charge, Field.OrganizationGUID, Field.Item_Number_or_Name, Field.Total_Mission_Funded_Recurring_Charge };

		public static class Field
		{
			public const string BilledHistoryGUID = "BilledHistoryGUID";
			public const string Total_Recurring_Charge = "Total_Recurring_Charge";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string Item_Number_or_Name = "Item_Number_or_Name";
			public const string Total_Mission_Funded_Recurring_Charge = "Total_Mission_Funded_Recurring_Charge";
		}
	}

	/// <summary>
	/// Four names, with OrganizationGUID at index 2 and the mission-funded recurring total at index
	/// 3.
	/// </summary>
	public static class BillReportRecurringByOrganization
	{
		public const string TableName = "BillReportRecurringByOrganization";
		public static readonly string[] Fields = new string[] { Field.BilledHistoryGUID, Field.Total_Recurring_Charge, Field.OrganizationGUID, Field.Total_Mission_Funded_Recurring_Charge };

		public static class Field
		{
			public const string BilledHistoryGUID = "BilledHistoryGUID";
			public const string Total_Recurring_Charge = "Total_Recurring_Charge";
			public const string OrganizationGUID = "OrganizationGUID";
			public const string Total_Mission_Funded_Recurring_Charge = "Total_Mission_Funded_Recurring_Charge";
		}
	}

	/// <summary>
	/// Three names and no mission-funded column; it matches BillReportOneTimeByVendor except for
	/// the charge name at index 1.
	/// </summary>
	public static class BillReportRecurringByVendor
	{
		public const string TableName = "BillReportRecurringByVendor";
		public static readonly string[] Fields = new string[] { Field.BilledHistoryGUID, Field.Total_Recurring_Charge, Field.Vendor_Name };

		public static class Field
		{
			public const string BilledHistoryGUID = "BilledHistoryGUID";
			public const string Total_Recurring_Charge = "Total_Recurring_Charge";
			public const string Vendor_Name = "Vendor_Name";
		}
	}

	/// <summary>
	/// Seventeen names. The bill period pair sits at indices 6 and 7, the five names from
	/// Date_Mailed to Billed_Date fill 8 to 12, and Fiscal_Year, Completion_Time and Due_Date
	/// follow.
	/// </summary>
	public static class BillsByDeliveryMethod
	{
		public const string TableName = "BillsByDeliveryMethod";
		/// <summary>
		/// GUID at index 0 and BilledHistoryGUID at index 1 are separate columns; Zip_Code closes
		/// the list at index 16.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.GUID, Field.BilledHistoryGUID, Field.Account_Number, Field.Account_Type, Field.Mail_Delivery_Preference, Field.EMail_Delivery_Preference, Field.Bill_From_Date, Field.Bill_To_Date, Field.Date_Mailed, Field.Date_EMailed, Field.Date_Copied, Field.Last_Delivery_Attempt_Date, Field.Billed_Date, Field.Fiscal_Year, Field.Completion_Time, Field.Due_Date, Field.Zip_Code };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string BilledHistoryGUID = "BilledHistoryGUID";
			public const string Account_Number = "Account_Number";
			public const string Account_Type = "Account_Type";
			public const string Mail_Delivery_Preference = "Mail_Delivery_Preference";
			/// <summary>
			/// The capital M in "EMail" is part of the value, as in Date_EMailed, so under
			/// case-sensitive comparison a lookup spelled "Email" does not match.
			/// </summary>
			public const string EMail_Delivery_Preference = "EMail_Delivery_Preference";
			public const string Bill_From_Date = "Bill_From_Date";
			public const string Bill_To_Date = "Bill_To_Date";
			public const string Date_Mailed = "Date_Mailed";
			public const string Date_EMailed = "Date_EMailed";
			public const string Date_Copied = "Date_Copied";
			public const string Last_Delivery_Attempt_Date = "Last_Delivery_Attempt_Date";
			public const string Billed_Date = "Billed_Date";
			public const string Fiscal_Year = "Fiscal_Year";
			public const string Completion_Time = "Completion_Time";
			public const string Due_Date = "Due_Date";
			/// <summary>
			/// The value is Zip_Code here but ZIP in Building and BuildingDisplayList; the two
			/// strings differ.
			/// </summary>
			public const string Zip_Code = "Zip_Code";
		}
	}

	/// <summary>
	/// Seven names that keep GUID, BillingAccountGUID and BilledHistoryGUID as three separate
	/// identifier columns, and Folder_Name and Account_Folder_Name as two separate folder columns.
	/// </summary>
	public static class BillsByFolder
	{
		public const string TableName = "BillsByFolder";
		public static readonly string[] Fields = new string[] { Field.GUID, Field.BillingAccountGUID, Field.BilledHistoryGUID, Field.Folder_Name, Field.Bill_To_Date, Field.Account_Folder_Name, Field.Account_Type };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string BillingAccountGUID = "BillingAccountGUID";
			public const string BilledHistoryGUID = "BilledHistoryGUID";
			public const string Folder_Name = "Folder_Name";
			public const string Bill_To_Date = "Bill_To_Date";
			public const string Account_Folder_Name = "Account_Folder_Name";
			public const string Account_Type = "Account_Type";
		}
	}

	/// <summary>
	/// The TableName "BillSummaryOfOneTimeCharges" adds an s to the class name. Its ten Fields
	/// match those of the two summary holders after it exactly and in order, and they include
	/// Total_Recurring_Charge even in this one-time holder.
	/// </summary>
	public static class BillSummaryOfOneTimeCharge
	{
		public const string TableName = "BillSummaryOfOneTimeCharges";
		/// <summary>
		/// Total_Bills is at index 0 and the three totals at 7 to 9, with the fiscal, period,
		/// equipment and Organization_Path names between them.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.Total_Bills, Field.Fiscal_Year, Field.Fiscal_Month, Field.Billing_Period_Start_Date, Field.Billing_Period_End_Date, Field.Equipment_or_Service_Name, Field.Organization_Path, Field.Total_One_Time_Charge, Field.Total_Recurring_Charge, Field.Total_Quantity };

		public static class Field
		{
			public const string Total_Bills = "Total_Bills";
			public const string Fiscal_Year = "Fiscal_Year";
			public const string Fiscal_Month = "Fiscal_Month";
			public const string Billing_Period_Start_Date = "Billing_Period_Start_Date";
			public const string Billing_Period_End_Date = "Billing_Period_End_Date";
			public const string Equipment_or_Service_Name = "Equipment_or_Service_Name";
			public const string Organization_Path = "Organization_Path";
			public const string Total_One_Time_Charge = "Total_One_Time_Charge";
			public const string Total_Recurring_Charge = "Total_Recurring_Charge";
			public const string Total_Quantity = "Total_Quantity";
		}
	}

	/// <summary>
	/// Only TableName, "BillSummaryOfRecurringCharges", distinguishes this holder from
	/// BillSummaryOfOneTimeCharge. Each holder owns its own Fields array, so editing one list
	/// leaves the others unchanged.
	/// </summary>
	public static class BillSummaryOfRecurringCharge
	{
		public const string TableName = "BillSummaryOfRecurringCharges";
		public static readonly string[] Fields = new string[] { Field.Total_Bills, Field.Fiscal_Year, Field.Fiscal_Month, Field.Billing_Period_Start_Date, Field.Billing_Period_End_Date, Field.Equipment_or_Service_Name, Field.Organization_Path, Field.Total_One_Time_Charge, Field.Total_Recurring_Charge, Field.Total_Quantity };

		public static class Field
		{
			public const string Total_Bills = "Total_Bills";
			public const string Fiscal_Year = "Fiscal_Year";
			public const string Fiscal_Month = "Fiscal_Month";
			public const string Billing_Period_Start_Date = "Billing_Period_Start_Date";
			public const string Billing_Period_End_Date = "Billing_Period_End_Date";
			public const string Equipment_or_Service_Name = "Equipment_or_Service_Name";
			public const string Organization_Path = "Organization_Path";
			public const string Total_One_Time_Charge = "Total_One_Time_Charge";
			public const string Total_Recurring_Charge = "Total_Recurring_Charge";
			public const string Total_Quantity = "Total_Quantity";
		}
	}

	/// <summary>
	/// The third summary holder with the same ten names. Its TableName,
	/// "BillSummaryRecurringAndOneTimeCharges", drops the "Of" found in the other two and adds a
	/// final s.
	/// </summary>
	public static class BillSummaryRecurringAndOneTimeCharge
	{
		public const string TableName = "BillSummaryRecurringAndOneTimeCharges";
		public static readonly string[] Fields = new string[] { Field.Total_Bills, Field.Fiscal_Year, Field.Fiscal_Month, Field.Billing_Period_Start_Date, Field.Billing_Period_End_Date, Field.Equipment_or_Service_Name, Field.Organization_Path, Field.Total_One_Time_Charge, Field.Total_Recurring_Charge, Field.Total_Quantity };

		public static class Field
		{
			public const string Total_Bills = "Total_Bills";
			public const string Fiscal_Year = "Fiscal_Year";
			public const string Fiscal_Month = "Fiscal_Month";
			public const string Billing_Period_Start_Date = "Billing_Period_Start_Date";
			public const string Billing_Period_End_Date = "Billing_Period_End_Date";
			public const string Equipment_or_Service_Name = "Equipment_or_Service_Name";
			public const string Organization_Path = "Organization_Path";
			public const string Total_One_Time_Charge = "Total_One_Time_Charge";
			public const string Total_Recurring_Charge = "Total_Recurring_Charge";
			public const string Total_Quantity = "Total_Quantity";
		}
	}

	/// <summary>
	/// Thirty names: identifiers and names first, then four free-form address lines, then the
	/// street split into house number, directionals, street name and suffix, then locality,
	/// coordinates, SwitchGUID and five Misc slots.
	/// </summary>
	public static class Building
	{
		public const string TableName = "Building";
		/// <summary>
		/// Latitude, Longitude and Elevation sit at indices 21 to 23 and SwitchGUID at 24, which
		/// leaves the five Building_Misc names at indices 25 to 29.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.GUID, Field.SiteGUID, Field.Building_Name, Field.Directory_Building_Name, Field.Description, Field.BuildingTypeGUID, Field.Address_Line_1, Field.Address_Line_2, Field.Address_Line_3, Field.Address_Line_4, Field.House_Number, Field.Prefix_Directional, Field.Street_Name, Field.Street_Suffix, Field.Post_Directional, Field.City, Field.State, Field.County, Field.Country, Field.ZIP, Field.Area_or_Zone, Field.Latitude, Field.Longitude, Field.Elevation, Field.SwitchGUID, Field.Building_Misc_1, Field.Building_Misc_2, Field.Building_Misc_3, Field.Building_Misc_4, Field.Building_Misc_5 };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SiteGUID = "SiteGUID";
			public const string Building_Name = "Building_Name";
			public const string Directory_Building_Name = "Directory_Building_Name";
			public const string Description = "Description";
			/// <summary>
			/// Building type is kept here as an identifier, while BuildingDisplayList and
			/// BuildingCableService carry a Building_Type text column instead.
			/// </summary>
			public const string BuildingTypeGUID = "BuildingTypeGUID";
			public const string Address_Line_1 = "Address_Line_1";
			public const string Address_Line_2 = "Address_Line_2";
			public const string Address_Line_3 = "Address_Line_3";
			public const string Address_Line_4 = "Address_Line_4";
			public const string House_Number = "House_Number";
			public const string Prefix_Directional = "Prefix_Directional";
			public const string Street_Name = "Street_Name";
			public const string Street_Suffix = "Street_Suffix";
			public const string Post_Directional = "Post_Directional";
			public const string City = "City";
			public const string State = "State";
			public const string County = "County";
			public const string Country = "Country";
			public const string ZIP = "ZIP";
			public const string Area_or_Zone = "Area_or_Zone";
			public const string Latitude = "Latitude";
			public const string Longitude = "Longitude";
			public const string Elevation = "Elevation";
			public const string SwitchGUID = "SwitchGUID";
			public const string Building_Misc_1 = "Building_Misc_1";
			public const string Building_Misc_2 = "Building_Misc_2";
			public const string Building_Misc_3 = "Building_Misc_3";
			public const string Building_Misc_4 = "Building_Misc_4";
			public const string Building_Misc_5 = "Building_Misc_5";
		}
	}

	/// <summary>
	/// Twenty-three names keyed first by AssignmentGUID, covering the item and port, connection,
	/// path, status, building, terminal and binding post, frame position, floor, room and jack,
	/// plus three Connectivity_Misc slots at indices 20 to 22.
	/// </summary>
	public static class BuildingAssignmentList
	{
		public const string TableName = "BuildingAssignmentList";
		/// <summary>
		/// Identifiers and display names come in adjacent pairs: ConnectionGUID and Connection_Name
		/// at 4 and 5, PathGUID and Path_Number at 6 and 7, TerminalGUID and Terminal_Name at 10
		/// and 11. FrameGUID at 13 has no name column and is followed by Row_Number, Block_Number
		/// and Pin_Number.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.AssignmentGUID, Field.Item_Number_or_Name, Field.Item_Type, Field.Port, Field.ConnectionGUID, Field.Connection_Name, Field.PathGUID, Field.Path_Number, Field.Status, Field.BuildingGUID, Field.TerminalGUID, Field.Terminal_Name, Field.Binding_Post, Field.FrameGUID, Field.Row_Number, Field.Block_Number, Field.Pin_Number, Field.Floor, Field.Room, Field.Jack, Field.Connectivity_Misc_1, Field.Connectivity_Misc_2, Field.Connectivity_Misc_3 };

		public static class Field
		{
			public const string AssignmentGUID = "AssignmentGUID";
			public const string Item_Number_or_Name = "Item_Number_or_Name";
			public const string Item_Type = "Item_Type";
			public const string Port = "Port";
			public const string ConnectionGUID = "ConnectionGUID";
			public const string Connection_Name = "Connection_Name";
			public const string PathGUID = "PathGUID";
			public const string Path_Number = "Path_Number";
			public const string Status = "Status";
			public const string BuildingGUID = "BuildingGUID";
			public const string TerminalGUID = "TerminalGUID";
			public const string Terminal_Name = "Terminal_Name";
			public const string Binding_Post = "Binding_Post";
			public const string FrameGUID = "FrameGUID";
			public const string Row_Number = "Row_Number";
			public const string Block_Number = "Block_Number";
			public const string Pin_Number = "Pin_Number";
			public const string Floor = "Floor";
			public const string Room = "Room";
			public const string Jack = "Jack";
			public const string Connectivity_Misc_1 = "Connectivity_Misc_1";
			public const string Connectivity_Misc_2 = "Connectivity_Misc_2";
			public const string Connectivity_Misc_3 = "Connectivity_Misc_3";
		}
	}

	/// <summary>
	/// Readable building, terminal and connection names come first, and the three identifiers
	/// BuildingGUID, ConnectionGUID and TerminalGUID close the list at indices 13 to 15. There is
	/// no plain GUID name in this holder.
	/// </summary>
	public static class BuildingCableService
	{
		public const string TableName = "BuildingCableService";
		public static readonly string[] Fields = new string[] { Field.Building_Name, Field.Directory_Building_Name, Field.Building_Type, Field.Terminal_Name, Field.Terminal_ID, Field.Terminal_Type, Field.Connection_Name, Field.Start_Path, Field.End_Path, Field.Continuous, Field.First_Binding_Post, Field.Last_Binding_Post, Field.Connection_Type, Field.BuildingGUID, Field.ConnectionGUID, Field.TerminalGUID };

		public static class Field
		{
			public const string Building_Name = "Building_Name";
			public const string Directory_Building_Name = "Directory_Building_Name";
			public const string Building_Type = "Building_Type";
			public const string Terminal_Name = "Terminal_Name";
			public const string Terminal_ID = "Terminal_ID";
			public const string Terminal_Type = "Terminal_Type";
			public const string Connection_Name = "Connection_Name";
			/// <summary>
			/// Start_Path and End_Path, at indices 7 and 8, form a pair, as do First_Binding_Post
			/// and Last_Binding_Post at 10 and 11; Continuous sits between the two pairs at index
			/// 9.
			/// </summary>
			public const string Start_Path = "Start_Path";
			public const string End_Path = "End_Path";
			public const string Continuous = "Continuous";
			public const string First_Binding_Post = "First_Binding_Post";
			public const string Last_Binding_Post = "Last_Binding_Post";
			public const string Connection_Type = "Connection_Type";
			public const string BuildingGUID = "BuildingGUID";
			public const string ConnectionGUID = "ConnectionGUID";
			public const string TerminalGUID = "TerminalGUID";
		}
	}

	/// <summary>
	/// Twenty-six names that carry Site, Building_Type and Switch_Name as text in place of the
	/// BuildingTypeGUID and SwitchGUID of Building. Building's street-part names are absent here.
	/// </summary>
	public static class BuildingDisplayList
	{
		public const string TableName = "BuildingDisplayList";
		/// <summary>
		/// The order differs from Building: the five Building_Misc names come at indices 7 to 11,
		/// before the address lines at 12 to 15, so positions cannot be copied between the two
		/// lists.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.GUID, Field.SiteGUID, Field.Site, Field.Building_Name, Field.Building_Type, Field.Description, Field.Directory_Building_Name, Field.Building_Misc_1, Field.Building_Misc_2, Field.Building_Misc_3, Field.Building_Misc_4, Field.Building_Misc_5, Field.Address_Line_1, Field.Address_Line_2, Field.Address_Line_3, Field.Address_Line_4, Field.City, Field.State, Field.County, Field.Country, Field.ZIP, Field.Area_or_Zone, Field.Latitude, Field.Longitude, Field.Elevation, Field.Switch_Name };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SiteGUID = "SiteGUID";
			public const string Site = "Site";
			public const string Building_Name = "Building_Name";
			public const string Building_Type = "Building_Type";
			public const string Description = "Description";
			public const string Directory_Building_Name = "Directory_Building_Name";
			public const string Building_Misc_1 = "Building_Misc_1";
			public const string Building_Misc_2 = "Building_Misc_2";
			public const string Building_Misc_3 = "Building_Misc_3";
			public const string Building_Misc_4 = "Building_Misc_4";
			public const string Building_Misc_5 = "Building_Misc_5";
			public const string Address_Line_1 = "Address_Line_1";
			public const string Address_Line_2 = "Address_Line_2";
			public const string Address_Line_3 = "Address_Line_3";
			public const string Address_Line_4 = "Address_Line_4";
			public const string City = "City";
			public const string State = "State";
			public const string County = "County";
			public const string Country = "Country";
			public const string ZIP = "ZIP";
			public const string Area_or_Zone = "Area_or_Zone";
			public const string Latitude = "Latitude";
			public const string Longitude = "Longitude";
			public const string Elevation = "Elevation";
			public const string Switch_Name = "Switch_Name";
		}
	}

	/// <summary>
	/// Five names. Floor and room are stored under Emergency_Location_Floor and
	/// Emergency_Location_Room, with BuildingGUID at index 2 between the extension and those two.
	/// </summary>
	public static class BuildingEmergencyResponseLocation
	{
		public const string TableName = "BuildingEmergencyResponseLocation";
		public static readonly string[] Fields = new string[] { Field.GUID, Field.Emergency_Location_Extension, Field.BuildingGUID, Field.Emergency_Location_Floor, Field.Emergency_Location_Room };

		public static class Field
		{
			public const string GUID = "GUID";
			public const string Emergency_Location_Extension = "Emergency_Location_Extension";
			public const string BuildingGUID = "BuildingGUID";
			public const string Emergency_Location_Floor = "Emergency_Location_Floor";
			public const string Emergency_Location_Room = "Emergency_Location_Room";
		}
	}

	/// <summary>
	/// Adds Site, Building_Name and SiteGUID, has no BuildingGUID, and names the floor and room
	/// columns plain Floor and Room, so those strings differ from the Emergency_Location_ ones
	/// above.
	/// </summary>
	public static class BuildingEmergencyResponseLocationList
	{
		public const string TableName = "BuildingEmergencyResponseLocationList";
		/// <summary>
		/// Site at index 1 and SiteGUID at index 6 are not adjacent, whereas in BuildingDisplayList
		/// they sit side by side at indices 1 and 2.
		/// </summary>
		public static readonly string[] Fields = new string[] { Field.GUID, Field.Site, Field.Building_Name, Field.Emergency_Location_Extension, Field.Floor, Field.Room, Field.SiteGUID };
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Site = "Site";
			public const string Building_Name = "Building_Name";
			public const string Emergency_Location_Extension = "Emergency_Location_Extension";
			public const string Floor = "Floor";
			public const string Room = "Room";
			public const string SiteGUID = "SiteGUID";
		}
	}
}
